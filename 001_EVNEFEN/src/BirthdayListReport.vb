' Builds a list of children, with ages, booked weekdays and class, and shows it as a Crystal
' report or writes it to an Excel workbook. CreateReport loads the age-group classifications and
' fills a "Bookings" table from the query GetSql2 builds. ProcessBookings then collapses those
' booking rows into "ChildrenWorkingCopy" rows, one per child, or per child and class when a week
' is chosen. CalcAge writes the age text, and FilterBirthday can deselect children whose birthday
' falls outside the chosen week. The selected rows are copied, in sorted order, into "Children",
' which feeds either the spreadsheet or crtBirthdayList. The public properties must be set before
' CreateReport, because every step reads them.
Imports CrystalDecisions.CrystalReports.Engine
Imports EVNEFEN.modLibrary
Imports EVNEFEN.modDateRoutines
Imports CrystalDecisions.Shared
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.Rendering
Imports System.IO

Public Class BirthdayListReport
    ''' <summary>
    ''' Heading text that CreateReport builds from the print mode, the week and the sort order, then
    ''' passes to the report's txtReportSelection formula.
    ''' </summary>
    Private ReportSelection As String
    Private mRpt As ReportDocument
    ''' <summary>
    ''' Age-group classifications loaded by CreateReport, with an added integer month count parsed
    ''' from Code. ProcessBookings searches this table to give each child a group name in age-group
    ''' mode.
    ''' </summary>
    Private AgeGroupDataTable As DataTable
    ''' <summary>
    ''' Dataset that CreateReport, ProcessBookings, CalcAge and FilterBirthday all work on. It holds
    ''' the Bookings, ChildrenWorkingCopy and Children tables.
    ''' </summary>
    Private mReportData As DataSet
    ''' <summary>
    ''' Class Guids that GetSql2 uses, in by-class mode, to limit bookings to sessions of these
    ''' classes. An empty list means no class filter.
    ''' </summary>
    Private mSelectedClasses As New List(Of String)
    Private mActiveOnly As Boolean
    ''' <summary>
    ''' When a week is also selected, FilterBirthday keeps only children whose next birthday lands
    ''' in that week's window.
    ''' </summary>
    Private mChildBirthdayWithinWeek As Boolean
    ''' <summary>
    ''' Year-week text that GetMondayDateFromYW turns into a Monday. Whether it is blank decides if
    ''' bookings are split by class, if weekday flags are collected, and which date ages are
    ''' measured at.
    ''' </summary>
    Private mSelectedWeekNo As String
    Private mOrderBy As ReportOrderByEnum
    Private mOrderType As ReportOrderTypeEnum
    ''' <summary>
    ''' The three print-mode flags are tested in the order all children, by class, by age group, in
    ''' both GetSql2 and CreateReport. A later flag overwrites what an earlier one set, so by age
    ''' group wins if several are set.
    ''' </summary>
    Private mPrintAllChildren As Boolean
    Private mPrintByClass As Boolean
    Private mPrintByAgeGroup As Boolean
    ''' <summary>
    ''' Copied onto the report's GroupHeaderSection1 so that each group starts on a new page.
    ''' </summary>
    Private mPageBreak As Boolean

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Set by CreateReport only on the Crystal path; the Excel path returns before touching it.
    ''' </summary>
    Public Property Rpt() As ReportDocument
        Get
            Return mRpt
        End Get
        Set(ByVal value As ReportDocument)
            mRpt = value
        End Set
    End Property

    Protected Property ReportData() As DataSet
        Get
            Return mReportData
        End Get
        Set(ByVal value As DataSet)
            mReportData = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only, so callers add class Guids to this same list instance rather than replacing it.
    ''' </summary>
    Public ReadOnly Property SelectedClasses() As List(Of String)
        Get
            Return mSelectedClasses
        End Get
    End Property

    Public Property ActiveOnly() As Boolean
        Get
            Return mActiveOnly
        End Get
        Set(ByVal value As Boolean)
            mActiveOnly = value
        End Set
    End Property

    Public Property ChildBirthdayWithinWeek() As Boolean
        Get
            Return mChildBirthdayWithinWeek
        End Get
        Set(ByVal value As Boolean)
            mChildBirthdayWithinWeek = value
        End Set
    End Property

    Public Property SelectedWeekNo() As String
        Get
            Return mSelectedWeekNo
        End Get
        Set(ByVal value As String)
            mSelectedWeekNo = value
        End Set
    End Property

    Public Property OrderBy() As ReportOrderByEnum
        Get
            Return mOrderBy
        End Get
        Set(ByVal value As ReportOrderByEnum)
            mOrderBy = value
        End Set
    End Property

    Public Property OrderType() As ReportOrderTypeEnum
        Get
            Return mOrderType
        End Get
        Set(ByVal value As ReportOrderTypeEnum)
            mOrderType = value
        End Set
    End Property

    Public Property PrintAllChildren() As Boolean
        Get
            Return mPrintAllChildren
        End Get
        Set(ByVal value As Boolean)
            mPrintAllChildren = value
        End Set
    End Property

    Public Property PrintByClass() As Boolean
        Get
            Return mPrintByClass
        End Get
        Set(ByVal value As Boolean)
            mPrintByClass = value
        End Set
    End Property

    Public Property PrintByAgeGroup() As Boolean
        Get
            Return mPrintByAgeGroup
        End Get
        Set(ByVal value As Boolean)
            mPrintByAgeGroup = value
        End Set
    End Property

    Public Property PageBreak() As Boolean
        Get
            Return mPageBreak
        End Get
        Set(ByVal value As Boolean)
            mPageBreak = value
        End Set
    End Property

    ''' <summary>
    ''' Loads the data, runs ProcessBookings, CalcAge and FilterBirthday, copies the selected rows
    ''' into Children, then either exports to Excel and returns, or builds the Crystal report into
    ''' Rpt.
    ''' </summary>
    Public Sub CreateReport(Optional ByVal ExportToExcelSpreadsheet As Boolean = False)
        AgeGroupDataTable = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & TypeOfClassification.AgeGroupType & " order by Name")
        ' The extra column lets AgeGroupDataTable.Select compare month counts numerically. Each
        ' Code must parse as an integer, or CInt throws.
        AgeGroupDataTable.Columns.Add("intNumberOfMonths", GetType(Integer))

        ' With no age groups the method stops before any query runs, in every print mode, and
        ' leaves Rpt as it was.
        If AgeGroupDataTable.Rows.Count = 0 Then
            MsgBox("Setup Age Groups in Setting - Classifications", vbOKOnly, "Opps - No Age Groups")
            Exit Sub
        End If

        ' convert Code to Number
        For Each dr As DataRow In AgeGroupDataTable.Rows
            dr("intNumberOfMonths") = CInt(dr("Code"))
        Next

        Dim SQL As String
        Dim Adapter As OleDb.OleDbDataAdapter
        SQL = GetSql2()
        ' The query's shape depends on the print mode. In all-children mode the rows are plain
        ' Children rows with no booking columns.
        Adapter = New OleDb.OleDbDataAdapter(SQL, gblConnectionString)
        ReportData = New DataSet

        Adapter.Fill(ReportData, "Bookings")

        ' retrieve child table
        Adapter = New OleDb.OleDbDataAdapter("select * from children where Visible = -1 ", gblConnectionString)
        Adapter.FillSchema(ReportData, SchemaType.Source, "Children")
        Adapter.FillSchema(ReportData, SchemaType.Source, "ChildrenWorkingCopy")

        ' The same extra columns are added to both tables so that ImportRow, which copies values
        ' by column name, carries every computed value from the working copy into Children.
        ReportData.Tables("Children").Columns.Add("ChildGuid", GetType(String))
        ReportData.Tables("Children").Columns.Add("Selected", GetType(Boolean))
        ReportData.Tables("Children").Columns.Add("Text", GetType(String))
        ReportData.Tables("Children").Columns.Add("Age", GetType(String))
        ReportData.Tables("Children").Columns.Add("Class", GetType(String))
        ReportData.Tables("Children").Columns.Add("StrMonday", GetType(String))
        ReportData.Tables("Children").Columns.Add("StrTuesday", GetType(String))
        ReportData.Tables("Children").Columns.Add("StrWednesday", GetType(String))
        ReportData.Tables("Children").Columns.Add("StrThursday", GetType(String))
        ReportData.Tables("Children").Columns.Add("StrFriday", GetType(String))
        ReportData.Tables("Children").Columns.Add("StrSaturday", GetType(String))
        ReportData.Tables("Children").Columns.Add("StrSunday", GetType(String))
        ReportData.Tables("Children").Columns.Add("IntMonday", GetType(Integer))
        ReportData.Tables("Children").Columns.Add("IntTuesday", GetType(Integer))
        ReportData.Tables("Children").Columns.Add("IntWednesday", GetType(Integer))
        ReportData.Tables("Children").Columns.Add("IntThursday", GetType(Integer))
        ReportData.Tables("Children").Columns.Add("IntFriday", GetType(Integer))
        ReportData.Tables("Children").Columns.Add("IntSaturday", GetType(Integer))
        ReportData.Tables("Children").Columns.Add("IntSunday", GetType(Integer))

        ' The guardian columns exist only when exporting. ProcessBookings fills them only then,
        ' and the Excel loop reads them.
        If ExportToExcelSpreadsheet Then
            ReportData.Tables("Children").Columns.Add("GuardiansSurname", GetType(String))
            ReportData.Tables("Children").Columns.Add("GuardiansFirstName", GetType(String))
        End If


        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("ChildGuid", GetType(String))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("Selected", GetType(Boolean))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("Text", GetType(String))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("Age", GetType(String))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("Class", GetType(String))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("StrMonday", GetType(String))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("StrTuesday", GetType(String))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("StrWednesday", GetType(String))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("StrThursday", GetType(String))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("StrFriday", GetType(String))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("StrSaturday", GetType(String))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("StrSunday", GetType(String))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("IntMonday", GetType(Integer))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("IntTuesday", GetType(Integer))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("IntWednesday", GetType(Integer))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("IntThursday", GetType(Integer))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("IntFriday", GetType(Integer))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("IntSaturday", GetType(Integer))
        ReportData.Tables("ChildrenWorkingCopy").Columns.Add("IntSunday", GetType(Integer))

        If ExportToExcelSpreadsheet Then
            ReportData.Tables("ChildrenWorkingCopy").Columns.Add("GuardiansSurname", GetType(String))
            ReportData.Tables("ChildrenWorkingCopy").Columns.Add("GuardiansFirstName", GetType(String))
        End If

        ' The default view's sort decides the order in which rows reach Children, and so the row
        ' order in the spreadsheet. DOB descending lists the youngest child first.
        If OrderBy = ReportOrderByEnum.Age Then
            ReportData.Tables("ChildrenWorkingCopy").DefaultView.Sort = "DOB DESC"
        Else
            ReportData.Tables("ChildrenWorkingCopy").DefaultView.Sort = "Surname,Firstname,DOB"
        End If

        ' The order matters. ProcessBookings creates the working rows and sets Selected to True.
        ' CalcAge then fills Age, and FilterBirthday may clear Selected.
        ProcessBookings(ReportData, ExportToExcelSpreadsheet)
        CalcAge(ReportData)
        FilterBirthday()

        Dim i As Integer
        Dim CurrentRow As DataRow

        Dim ChildDR As DataRow
        ' Rows are walked by index through the sorted view rather than the Rows collection, so
        ' they are imported in sorted order. The view has no row filter, so its count matches
        ' Rows.Count.
        For i = 0 To ReportData.Tables("ChildrenWorkingCopy").Rows.Count - 1
            CurrentRow = ReportData.Tables("ChildrenWorkingCopy").DefaultView.Item(i).Row
            ' TriState.True is -1, the numeric value VB gives Boolean True, so this matches rows
            ' still marked as selected.
            If CurrentRow("Selected") = TriState.True Then
                ' one record for each child
                ChildDR = CurrentRow
                ReportData.Tables("Children").ImportRow(ChildDR)
            End If
        Next

        ' Later assignments replace earlier ones, so the heading names the last print mode that is
        ' set. The order suffix is then appended.
        If PrintAllChildren Then
            ReportSelection = "All Children "
        End If

        If PrintByClass Then
            ReportSelection = "By Selected Classes "
            If Trim(SelectedWeekNo) <> "" Then
                ReportSelection &= " For Week " & Me.SelectedWeekNo
            End If
        End If

        If PrintByAgeGroup Then
            ReportSelection = "By Age Groups "
            If Trim(SelectedWeekNo) <> "" Then
                ReportSelection &= " For Week " & Me.SelectedWeekNo
            End If
        End If
        If OrderBy = ReportOrderByEnum.Age Then
            ReportSelection &= " - By Age "
        End If
        If OrderBy = ReportOrderByEnum.Name Then
            ReportSelection &= " - By Name "
        End If

        ' Excel path: it writes the spreadsheet and exits without building the Crystal report.
        If ExportToExcelSpreadsheet Then
            Dim objApp As Microsoft.Office.Interop.Excel.Application
            Dim objBooks As Microsoft.Office.Interop.Excel.Workbook
            Dim objSheets As Microsoft.Office.Interop.Excel.Worksheet

            objApp = Nothing
            objBooks = Nothing
            objSheets = Nothing

            objApp = New Microsoft.Office.Interop.Excel.Application
            ' Both alerts are switched off so that SaveAs and Close do not stop on a dialog.
            objApp.AlertBeforeOverwriting = False
            objApp.DisplayAlerts = False
            objBooks = objApp.Workbooks.Add

            ' Set Column Headings
            objSheets = objApp.Worksheets(1)
            objSheets.Cells(1, 1) = "FamilySurname"
            objSheets.Cells(1, 2) = "FamilyFirstName"
            objSheets.Cells(1, 3) = "ChildSurname"
            objSheets.Cells(1, 4) = "ChildFirstname"
            objSheets.Cells(1, 5) = "Gender"
            objSheets.Cells(1, 6) = "DOB"
            objSheets.Cells(1, 7) = "Monday"
            objSheets.Cells(1, 8) = "Tuesday"
            objSheets.Cells(1, 9) = "Wednesday"
            objSheets.Cells(1, 10) = "Thursday"
            objSheets.Cells(1, 11) = "Friday"

            Dim Lp As Integer
            Lp = 2
            For Each dr As DataRow In ReportData.Tables("Children").Rows
                objSheets.Cells(Lp, 1) = dr("GuardiansSurname").ToString
                objSheets.Cells(Lp, 2) = dr("GuardiansFirstname").ToString
                objSheets.Cells(Lp, 3) = dr("Surname").ToString
                objSheets.Cells(Lp, 4) = dr("FirstName").ToString
                objSheets.Cells(Lp, 5) = dr("Gender").ToString
                ' String.Format renders DBNull as an empty string, so the DOB cell is left blank
                ' for a child with no date of birth.
                If String.Format("{0}", dr("DOB")) > "" Then  'DOB will vary, test for empty 
                    objSheets.Cells(Lp, 6) = Format(dr("DOB"), "MM/dd/yyyy")
                End If

                objSheets.Cells(Lp, 7) = dr("strMonday").ToString
                objSheets.Cells(Lp, 8) = dr("strTuesday").ToString
                objSheets.Cells(Lp, 9) = dr("strWednesday").ToString
                objSheets.Cells(Lp, 10) = dr("strThursday").ToString
                objSheets.Cells(Lp, 11) = dr("strFriday").ToString
                Lp += 1
            Next
            objSheets.Columns.AutoFit()
            ' Any earlier export at the same path is deleted first, so SaveAs writes a new file
            ' rather than running into an existing one.
            If File.Exists("C:\KMData\BirthdaytoExcel.xls") Then File.Delete("C:\KMData\BirthdaytoExcel.xls")
            objBooks.SaveAs("C:\KMData\BirthdaytoExcel.xls")
            ' Errors while closing are swallowed so that the references below are still cleared
            ' and the method exits normally.
            Try
                If Not objBooks Is Nothing Then
                    objBooks.Close()
                End If
                objApp.Workbooks.Close()
                objApp.Quit()
            Catch
            End Try
            objSheets = Nothing
            objBooks = Nothing
            objApp = Nothing
            Exit Sub
        End If

        ' Crystal path: the report is bound to the whole dataset, so all three tables are
        ' available to it.
        Rpt = New crtBirthdayList
        Rpt.SetDataSource(ReportData)

        ' Formula text must be a quoted string literal. Single quotes in the centre name are
        ' doubled so the literal stays well formed.
        Rpt.DataDefinition.FormulaFields.Item("txtReportSelection").Text = "'" & ReportSelection.ToString & "'"
        Rpt.DataDefinition.FormulaFields.Item("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"

        ' PageBreak controls whether each group header starts a new page.
        Rpt.ReportDefinition.Sections("GroupHeaderSection1").SectionFormat.EnableNewPageBefore = Me.PageBreak

    End Sub

    ''' <summary>
    ''' Walks the Bookings rows in query order and opens a new working-copy row whenever the child
    ''' Guid or class Guid changes. The day bits gathered in BA are written out when the next row
    ''' opens, and once more after the loop. BA index 1 is Sunday and indexes 2 to 7 are Monday to
    ''' Saturday, which matches the WeekDay numbers the queries return.
    ''' </summary>
    Private Sub ProcessBookings(ByVal ds As DataSet, Optional ByVal ExportToExcelSpreadsheet As Boolean = False)
        Dim BA As BitArray = Nothing
        Dim CurrentChildDr As DataRow = Nothing
        Dim dr As DataRow
        ' The previous Guids start as "0" against a current class of "1", so the first booking row
        ' always opens a new working row.
        Dim PrevChildGuid As String = "0"
        Dim ChildGuid As String = "1"
        Dim PrevClassGuid As String = "0"
        Dim ClassGuid As String = "1"

        For Each dr In ds.Tables("Bookings").Rows

            ' String.Format turns a DBNull Guid into an empty string, so the comparison below
            ' never meets DBNull.
            ChildGuid = String.Format("{0}", dr.Item("ChildrenGuid"))

            ' Class Guids take part in grouping only in the by-class and by-age-group modes with a
            ' week chosen. Otherwise ClassGuid keeps its starting value.
            If Not PrintAllChildren AndAlso Trim(SelectedWeekNo) <> "" Then
                ClassGuid = dr.Item("ClassRoomGuid")
            End If

            ' Bookings must arrive sorted by child and then class, because a new working-copy row
            ' starts only when either Guid differs from the previous booking row. With no week
            ' selected (or for all children), ClassGuid stays "1", so rows are grouped by child alone.
            If ChildGuid <> PrevChildGuid OrElse ClassGuid <> PrevClassGuid Then

                ' Recalc the text
                If Not CurrentChildDr Is Nothing AndAlso Not BA Is Nothing Then
                    ' Flushes the finished row before starting a new one. The weekday markers are
                    ' appended in Monday to Sunday order, with spaces for days not booked.
                    With CurrentChildDr
                        .Item("Text") &= IIf(BA(2) = True, " M ", Space(5))
                        .Item("Text") &= IIf(BA(3) = True, " T ", Space(5))
                        .Item("Text") &= IIf(BA(4) = True, " W ", Space(5))
                        .Item("Text") &= IIf(BA(5) = True, " T ", Space(5))
                        .Item("Text") &= IIf(BA(6) = True, " F ", Space(5))
                        .Item("Text") &= IIf(BA(7) = True, " S ", Space(5))
                        .Item("Text") &= IIf(BA(1) = True, " S ", Space(5))
                    End With
                End If

                If Not CurrentChildDr Is Nothing AndAlso Not BA Is Nothing Then
                    With CurrentChildDr
                        ' One letter per day column, or a single space, so a report or the Excel
                        ' export can show each day separately.
                        .Item("StrMonday") &= IIf(BA(2) = True, "M", Space(1))
                        .Item("StrTuesday") &= IIf(BA(3) = True, "T", Space(1))
                        .Item("StrWednesday") &= IIf(BA(4) = True, "W", Space(1))
                        .Item("StrThursday") &= IIf(BA(5) = True, "T", Space(1))
                        .Item("StrFriday") &= IIf(BA(6) = True, "F", Space(1))
                        .Item("StrSaturday") &= IIf(BA(7) = True, "S", Space(1))
                        .Item("StrSunday") &= IIf(BA(1) = True, "S", Space(1))

                        .Item("IntMonday") &= IIf(BA(2) = True, 1, 0)
                        .Item("IntTuesday") &= IIf(BA(3) = True, 1, 0)
                        .Item("IntWednesday") &= IIf(BA(4) = True, 1, 0)
                        .Item("IntThursday") &= IIf(BA(5) = True, 1, 0)
                        .Item("IntFriday") &= IIf(BA(6) = True, 1, 0)
                        .Item("IntSaturday") &= IIf(BA(7) = True, 1, 0)
                        .Item("IntSunday") &= IIf(BA(1) = True, 1, 0)
                    End With
                End If

                ' NewRow creates a detached row. It is filled here and added to the table only
                ' once its class is known.
                CurrentChildDr = ds.Tables("ChildrenWorkingCopy").NewRow
                CurrentChildDr.Item("ChildGuid") = dr.Item("ChildrenGuid")
                CurrentChildDr.Item("FirstName") = dr.Item("FirstName")
                CurrentChildDr.Item("Surname") = dr.Item("Surname")
                CurrentChildDr.Item("DOB") = dr.Item("DOB")
                CurrentChildDr.Item("Visible") = dr.Item("Visible")

                ' Gender and guardian names are needed only for the spreadsheet. Each new row
                ' costs two lookups in Families by FamilyGuid.
                If ExportToExcelSpreadsheet Then
                    CurrentChildDr.Item("Gender") = dr.Item("Gender")

                    CurrentChildDr.Item("GuardiansSurname") = gblDBConnector.GetSQLValue("Select GuardiansSurname From Families Where FamilyGuid = '" & Replace(String.Format("{0}", dr.Item("FamilyGuid")), "'", "''") & "'")
                    CurrentChildDr.Item("GuardiansFirstName") = gblDBConnector.GetSQLValue("Select GuardiansFirstname From Families Where FamilyGuid = '" & Replace(String.Format("{0}", dr.Item("FamilyGuid")), "'", "''") & "'")
                End If

                ' Every new row starts selected. Only FilterBirthday clears this flag.
                CurrentChildDr.Item("Selected") = True ' do by default
                CurrentChildDr.Item("Text") = ""
                CurrentChildDr.Item("Age") = ""
                ' The class comes from the child's age at the selected Monday in age-group mode,
                ' from the booked class in by-class mode, and is "All Children" otherwise.
                If PrintByAgeGroup Then

                    Dim ChildDOB As Date = DateCheck(dr.Item("DOB"))
                    ' GetMondayDateFromYW turns the week text into that week's Monday. The child's
                    ' age is measured at that date.
                    Dim SelectedMonday As Date = GetMondayDateFromYW(Me.SelectedWeekNo)
                    Dim i As Integer
                    ' DateDiff by month counts month boundaries crossed, so one is taken off when
                    ' the Monday comes before the DOB's day of the month: i is completed months. A
                    ' DOB on the last day of a month and a Monday on the 1st of the next month
                    ' gives 0.
                    i = DateDiff(DateInterval.Month, ChildDOB, SelectedMonday)
                    If ChildDOB.AddMonths(i) > SelectedMonday Then i -= 1
                    ' determine class for a given dob and weekday
                    Dim ClassName As String = ""
                    ' Select indexes the filtered column, so Res comes back ordered by month
                    ' count, not by Name. Example: with i = 30 and groups coded 24, 36 and 60,
                    ' both 36 and 60 match, and 36 is used. When no group's month count reaches
                    ' i, the class is "DOB Blank".
                    Dim Res() As DataRow = Me.AgeGroupDataTable.Select("intNumberOfMonths >= " & i)
                    If Res.Length > 0 Then
                        ' The age group's Name becomes the child's Class.
                        ClassName = Res(0)("Name")
                    Else
                        ClassName = "DOB Blank"
                    End If
                    CurrentChildDr.Item("Class") = ClassName

                ElseIf Not PrintAllChildren AndAlso Trim(SelectedWeekNo) <> "" Then
                    ' ClassName is the alias the by-class and by-age-group queries give to
                    ' Classifications.Name.
                    CurrentChildDr.Item("Class") = dr.Item("ClassName")
                Else
                    CurrentChildDr.Item("Class") = "All Children"
                End If

                ds.Tables("ChildrenWorkingCopy").Rows.Add(CurrentChildDr)
                ' A fresh eight-bit array is made only when a week is selected. Without one, BA
                ' stays Nothing, no flush runs, and only the empty Text set above remains.
                If Trim(SelectedWeekNo) <> "" Then
                    BA = New BitArray(8, False)
                End If

            End If

            Try
                ' The previous Guids are updated on every row, so the next row is compared with
                ' this one, not with the row that opened the group.
                PrevChildGuid = ChildGuid
                PrevClassGuid = ClassGuid
                If Trim(SelectedWeekNo) <> "" Then
                    ' Marks the booked weekday for the current group. A day number that cannot be
                    ' set is ignored by the empty Catch.
                    BA.Set(dr.Item("DayOfWeekNo"), True)
                End If
            Catch
                ' ignore
            End Try

        Next

        ' recalc final row
        If Not CurrentChildDr Is Nothing AndAlso Not BA Is Nothing Then
            ' The loop flushes a row only when a later booking differs, so the last group's day
            ' flags are written here with the same layout.
            With CurrentChildDr
                .Item("Text") &= IIf(BA(2) = True, " M ", Space(5))
                .Item("Text") &= IIf(BA(3) = True, " T ", Space(5))
                .Item("Text") &= IIf(BA(4) = True, " W ", Space(5))
                .Item("Text") &= IIf(BA(5) = True, " T ", Space(5))
                .Item("Text") &= IIf(BA(6) = True, " F ", Space(5))
                .Item("Text") &= IIf(BA(7) = True, " S ", Space(5))
                .Item("Text") &= IIf(BA(1) = True, " S ", Space(5))
            End With
        End If

        If Not CurrentChildDr Is Nothing AndAlso Not BA Is Nothing Then
            With CurrentChildDr
                .Item("StrMonday") &= IIf(BA(2) = True, "M", Space(1))
                .Item("StrTuesday") &= IIf(BA(3) = True, "T", Space(1))
                .Item("StrWednesday") &= IIf(BA(4) = True, "W", Space(1))
                .Item("StrThursday") &= IIf(BA(5) = True, "T", Space(1))
                .Item("StrFriday") &= IIf(BA(6) = True, "F", Space(1))
                .Item("StrSaturday") &= IIf(BA(7) = True, "S", Space(1))
                .Item("StrSunday") &= IIf(BA(1) = True, "S", Space(1))

                .Item("IntMonday") &= IIf(BA(2) = True, 1, 0)
                .Item("IntTuesday") &= IIf(BA(3) = True, 1, 0)
                .Item("IntWednesday") &= IIf(BA(4) = True, 1, 0)
                .Item("IntThursday") &= IIf(BA(5) = True, 1, 0)
                .Item("IntFriday") &= IIf(BA(6) = True, 1, 0)
                .Item("IntSaturday") &= IIf(BA(7) = True, 1, 0)
                .Item("IntSunday") &= IIf(BA(1) = True, 1, 0)
            End With
        End If


    End Sub

    ''' <summary>
    ''' Writes each working row's age as whole years and months at a reference date. Rows with a
    ''' DBNull DOB keep the empty Age set by ProcessBookings.
    ''' </summary>
    Private Sub CalcAge(ByVal ds As DataSet)
        Dim r As DataRow
        For Each r In ds.Tables("ChildrenWorkingCopy").Rows
            Dim Dte As Date
            If Not IsDBNull(r("DOB")) Then
                Dte = CDate(r("DOB"))
                Dim months As Integer
                Dim years As Integer
                Dim TotalMonths As Integer
                Dim SelectedMonday As Date
                ' The reference date is now when no week text exists, and otherwise that week's
                ' Monday. All-children mode always uses today.
                If IsNothing(Me.SelectedWeekNo) Then
                    SelectedMonday = Date.Now()
                Else
                    SelectedMonday = GetMondayDateFromYW(Me.SelectedWeekNo)
                End If
                If mPrintAllChildren Then
                    SelectedMonday = Date.Today
                End If
                ' DateDiff counts month boundaries, so one is taken off if the anniversary has not
                ' yet come. Example: DOB 15 Jan 2020 and reference 10 Mar 2023 give 38. 15 Jan
                ' plus 38 months is 15 Mar 2023, which is after the reference, so the count is 37,
                ' shown as 3 Y 1 M.
                months = DateDiff(DateInterval.Month, Dte, SelectedMonday)
                If Dte.AddMonths(months) > SelectedMonday Then months -= 1
                TotalMonths = months
                years = Math.Floor(months / 12)
                months = months Mod 12
                ' Age-group mode puts the total months in front, for example "(37) - 3 Y 1 M", the
                ' same count that chooses the age group.
                If PrintByAgeGroup Then
                    r("Age") = "(" & TotalMonths.ToString.Trim & ")" & " - " & years & " Y " & months & " M"
                Else
                    r("Age") = years & " Y " & months & " M"
                End If

            End If
        Next
    End Sub

    ' Remove children if not required
    Private Sub FilterBirthday()
        ' Runs only when birthday filtering is on and a week is chosen. Otherwise every row keeps
        ' the Selected value it got in ProcessBookings.
        Dim dr As DataRow
        Dim SelectedMonday As Date
        Dim EndSelectedWindow As Date

        If Me.ChildBirthdayWithinWeek AndAlso Trim(Me.SelectedWeekNo) <> "" Then
            SelectedMonday = modDateRoutines.GetMondayDateFromYW(Me.SelectedWeekNo)
            ' The window runs from the Monday to the following Monday inclusive, because the test
            ' below uses <=. Example: Monday 4 March gives 11 March as the last day, and a
            ' birthday on 11 March is kept.
            EndSelectedWindow = SelectedMonday.AddDays(7)

            For Each dr In ReportData.Tables("ChildrenWorkingCopy").Rows
                ' Every row is deselected first, so a child is kept only if its birthday is found
                ' inside the window.
                dr("Selected") = False

                Dim Dte As Date = modLibrary.DateCheck(dr("DOB"))

                ' DateCheck's result is compared with the default Date. A row whose DOB gives that
                ' value stays deselected.
                If Dte <> CDate(Nothing) Then
                    ' calc in current date range
                    Dte = Dte.AddYears(GetYears(Dte, SelectedMonday))

                    ' The birthday has been moved by GetYears to its next date on or after the
                    ' Monday, so this test only has to check the window.
                    If Dte >= SelectedMonday AndAlso Dte <= EndSelectedWindow Then
                        dr("Selected") = True
                    End If
                End If

                If Trim(SelectedWeekNo) = "" Then
                    dr("Class") = "All Children"
                    dr("Selected") = True
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' This moves the birthday to the year that comes next on or after compareDt, judged by the
    ''' birthday's date in compareDt's year. Example: a DOB of 9 March and a Monday of 4 March gives
    ''' the plain year difference, so the birthday lands 5 days after Monday. A DOB of 1 March gives
    ''' one year more, which pushes it into next year and outside the window.
    ''' </summary>
    Private Function GetYears(ByVal dob As Date, ByVal compareDt As Date)
        Dim years As Object
        ' A birthday that falls on compareDt itself counts as the current year. AddYears moves 29
        ' February to 28 February in a non-leap year. Example: DOB 29 Feb 2016 with compareDt 26
        ' Feb 2023 gives 7 years and a birthday of 28 Feb 2023.
        If dob.AddYears(compareDt.Year - dob.Year) < compareDt Then
            years = compareDt.Year - dob.Year + 1
        Else
            years = compareDt.Year - dob.Year
        End If
        Return years
    End Function

    Private Function GetSql() As String
        Dim SQL As String
        SQL = "select children.* "
        If Trim(SelectedWeekNo) <> "" Then
            SQL &= ", Sessions.ClassID, BookingDetails.YearWeek, BookingDetails.DayOfWeekNo,Classifications.Name As ClassName "
        End If
        SQL &= " from children "
        If Trim(SelectedWeekNo) <> "" Then
            SQL &= ",BookingDetails,sessions,Classifications "
        End If
        SQL &= " where children.Visible = " & gblDBConnector.GetBool(True)  ' default show Active (Visible)

        If Trim(SelectedWeekNo) <> "" Then

            Dim MondayDate As Date
            Try
                MondayDate = GetMondayDateFromYW(SelectedWeekNo)
            Catch ex As Exception
                MondayDate = Nothing
            End Try

            If MondayDate = Nothing Then
                ' possibly corrupt WeekNo in Database.
                Throw New Exception("Invalid weekno")
            End If

            SQL &= " and BookingDetails.ChildID = Children.ID and  BookingDetails.YearWeek = '{0}' and BookingDetails.SessionID = Sessions.ID and Sessions.ClassID = Classifications.ID"
            ' optional filter Session ID
            SQL = String.Format(SQL, Replace(SelectedWeekNo, "'", "''"))

            If SelectedClasses.Count > 0 Then
                SQL &= " and SessionID in (select ID from sessions where ClassID in ("

                For Each SessionID As Integer In SelectedClasses
                    SQL &= SessionID & ","
                Next
                SQL = SQL.TrimEnd(",")
                SQL &= "))"
            End If

            SQL = SQL & ""
            SQL &= " order by Children.ID, Sessions.ClassID"
        End If

        Return SQL

    End Function

    ''' <summary>
    ''' Picks the booking query for the print mode. The flags are checked in order, and a later one
    ''' replaces the SQL an earlier one set. The selected week is put into the {0} placeholder with
    ''' its single quotes doubled.
    ''' </summary>
    Private Function GetSql2() As String

        Dim SQL As String
        SQL = ""

        If PrintAllChildren Then
            ' One row per visible child with no booking columns, so each child becomes a single
            ' working row.
            SQL = "Select Children.* From Children Where Children.Visible = -1 "
        End If

        If PrintByClass Then
            ' The centre type only changes which transactions table the query reads. The columns
            ' taken from it are the same in both branches.
            If clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
                ' Joins each booking transaction to its child, session and class. The
                ' ClassRoomGuid alias is what ProcessBookings groups on, and DayOfWeekNo is the
                ' WeekDay of the transaction date.
                SQL = " Select Children.ChildrenGuid, Children.Surname, Children.FirstName, Children.DOB, Children.Visible, Children.Gender, Children.FamilyGuid, " & _
                       "  Transactions.YearWeek, Transactions.EntryGuid, Transactions.EntryType, WeekDay(Transactions.TransDate) as  DayOfWeekNo, " & _
                       " Sessions.Name, Classifications.Name As ClassName, Classifications.ClassificationsGuid As ClassRoomGuid  " & _
                       "  FROM Classifications INNER JOIN (Sessions INNER JOIN (Transactions INNER JOIN Children On Transactions.ChildGuid = Children.ChildrenGuid) On Sessions.SessionsGuid = Transactions.EntryGuid) On Classifications.ClassificationsGuid = Sessions.ClassGuid "
            Else
                SQL = " Select Children.ChildrenGuid, Children.Surname, Children.FirstName, Children.DOB, Children.Visible, Children.Gender, Children.FamilyGuid, " & _
                       "  AccountTransactions.YearWeek, AccountTransactions.EntryGuid, AccountTransactions.EntryType, WeekDay(AccountTransactions.TransDate) as  DayOfWeekNo, " & _
                       " Sessions.Name, Classifications.Name As ClassName, Classifications.ClassificationsGuid As ClassRoomGuid  " & _
                       "  FROM Classifications INNER JOIN (Sessions INNER JOIN (AccountTransactions INNER JOIN Children On AccountTransactions.ChildGuid = Children.ChildrenGuid) On Sessions.SessionsGuid = AccountTransactions.EntryGuid) On Classifications.ClassificationsGuid = Sessions.ClassGuid "
            End If


            Dim MondayDate As Date
            Try
                ' Checks that the week text converts to a Monday. A conversion error or a Nothing
                ' result ends in the "Invalid weekno" exception, which leaves CreateReport before
                ' any booking query runs.
                MondayDate = GetMondayDateFromYW(SelectedWeekNo)
            Catch ex As Exception
                MondayDate = Nothing
            End Try

            If MondayDate = Nothing Then
                ' possibly corrupt WeekNo in Database.
                Throw New Exception("Invalid weekno")
            End If

            If clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
                ' Keeps only visible children's transactions of entry type 2 in the selected week.
                SQL &= " Where Transactions.YearWeek = '{0}' and Children.Visible = -1 and EntryType = 2 "
                SQL = String.Format(SQL, Replace(SelectedWeekNo, "'", "''"))
            Else
                SQL &= " Where AccountTransactions.YearWeek = '{0}' and Children.Visible = -1 and EntryType = 2 "
                SQL = String.Format(SQL, Replace(SelectedWeekNo, "'", "''"))
            End If

            ' Limits bookings to sessions whose class is in SelectedClasses. Two Guids produce in
            ' ('a','b') once TrimEnd removes the trailing comma.
            If SelectedClasses.Count > 0 Then
                SQL &= " and EntryGuid in (select sessionsGuid from sessions where ClassGuid in ("

                For Each SessionID As String In SelectedClasses
                    SQL &= "'" & Replace(SessionID, "'", "''") & "'" & ","
                Next
                SQL = SQL.TrimEnd(",")
                SQL &= "))"
            End If

            ' Sorting by child and then class keeps each child's bookings for one class together,
            ' which the change test in ProcessBookings relies on.
            SQL &= " order by Children.ChildrenGuid, Sessions.ClassGuid"
        End If


        ' ==========================================================

        If PrintByAgeGroup Then
            If clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
                ' Age-group mode reads the same columns with implicit joins and no class filter.
                ' The entry type comes from EntryTypes.Fees, and the class is later replaced by an
                ' age group.
                SQL = " Select Children.ChildrenGuid, Children.Surname, Children.FirstName, Children.DOB, Children.Visible, Children.Gender, Children.FamilyGuid, " & _
                     "  Transactions.YearWeek, Transactions.EntryGuid, Transactions.EntryType, WeekDay(Transactions.TransDate) as  DayOfWeekNo, "

                SQL &= " Classifications.Name As ClassName, Classifications.ClassificationsGuid as ClassRoomGuid    " & _
                    " From Children, Transactions, Sessions, Classifications Where Children.Visible = -1 "

                SQL = SQL & " And Transactions.ChildGuid = Children.ChildrenGuid" & _
                       " And  Transactions.YearWeek = '{0}'" & _
                       " and Transactions.EntryGuid = Sessions.SessionsGuid" & _
                        " and Sessions.ClassGuid = Classifications.ClassificationsGuid" & _
                       " and Transactions.EntryType = " & EntryTypes.Fees
                SQL = String.Format(SQL, Replace(SelectedWeekNo, "'", "''"))

                ' The child Guid comes first in the ordering, so all of one child's bookings stay
                ' next to each other.
                SQL = SQL & " order by Children.ChildrenGuid, Transactions.TransDate, Sessions.ClassGuid "
            Else
                SQL = " Select Children.ChildrenGuid, Children.Surname, Children.FirstName, Children.DOB, Children.Visible, Children.Gender, Children.FamilyGuid, " & _
                     " AccountTransactions.YearWeek, AccountTransactions.EntryGuid, AccountTransactions.EntryType, WeekDay(AccountTransactions.TransDate) as  DayOfWeekNo, "

                SQL &= " Classifications.Name As ClassName, Classifications.ClassificationsGuid as ClassRoomGuid    " & _
                    " From Children, AccountTransactions, Sessions, Classifications Where Children.Visible = -1 "

                SQL = SQL & " And AccountTransactions.ChildGuid = Children.ChildrenGuid" & _
                       " And  AccountTransactions.YearWeek = '{0}'" & _
                       " and AccountTransactions.EntryGuid = Sessions.SessionsGuid" & _
                        " and Sessions.ClassGuid = Classifications.ClassificationsGuid" & _
                       " and AccountTransactions.EntryType = " & EntryTypes.Fees
                SQL = String.Format(SQL, Replace(SelectedWeekNo, "'", "''"))

                SQL = SQL & " order by Children.ChildrenGuid, AccountTransactions.TransDate, Sessions.ClassGuid "
            End If

        End If


        ' Returns an empty string when none of the three print-mode flags is set.
        Return SQL

    End Function


End Class
