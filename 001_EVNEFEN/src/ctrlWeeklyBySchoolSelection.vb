' Builds and shows a per-school weekly sign-on sheet from fee transactions for one year-week, or a
' check list that spans a range of weeks, for the schools picked in a list box. Load fills the
' list box from the Classifications rows of the schools type. The two week text boxes validate
' their text on every change and record it in SelectedWeek and SelectedWeek2. Print checks those
' fields and calls CreateReportDataAccount or PrintCheckListOnly to fill the shared
' dtReportDataTable with one row per child per school, padded with blank rows to 12-row pages when
' page breaks are on. It then binds that table to a Crystal report, sets the report's date and
' heading formulas and shows it in a modal viewer, so a builder must always run before the report
' is bound.
Imports CrystalDecisions.CrystalReports.Engine

Public Class ctrlWeeklyBySchoolSelection
    Implements IPrint

    ''' <summary>
    ''' Holds the Schools table loaded in Load. The list box is bound to that table, so each
    ''' selected item is a DataRowView over one school row, and the builders read
    ''' ClassificationsGUID from it.
    ''' </summary>
    Private dsReportDataSet As DataSet = New DataSet()
    ''' <summary>
    ''' Each builder replaces this with a new typed WeeklyRollBySchool table. Print then hands it to
    ''' the report, so it is Nothing until a builder has run.
    ''' </summary>
    Private dtReportDataTable As DataTable
    ''' <summary>
    ''' The validated first week text, or empty while the box holds text that has not passed
    ''' validation. The single-week query uses it as its only week, and the check list query uses it
    ''' as the start of its range.
    ''' </summary>
    Private SelectedWeek As String
    ''' <summary>
    ''' The validated To week for the check list, cleared and set the same way. The check list query
    ''' uses it as the inclusive upper end of a text comparison.
    ''' </summary>
    Private SelectedWeek2 As String
    ''' <summary>
    ''' Set from the constructor argument.
    ''' </summary>
    Private strReportFormat As String
    Private isNewTransactionsTable As Boolean

    ''' <summary>
    ''' Monday of the first week. It is kept so that the second week's handler can show a range that
    ''' starts at week one.
    ''' </summary>
    Private DisplayStartDate As Date
    ''' <summary>
    ''' Monday of the To week. The label shows the day six days after it as the end of the range.
    ''' </summary>
    Private DisplayEndDate As Date


    ''' <summary>
    ''' The format passed in is stored only after the designer has created the controls.
    ''' </summary>
    Public Sub New(ReportFormat As String)

        ' This call is required by the designer.
        InitializeComponent()
        strReportFormat = ReportFormat

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub CtrlWeeklyRollSelection_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Loads every classification of the schools type, sorted by name, so the list box shows
        ' the schools alphabetically.
        Dim schools = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & TypeOfClassification.SchoolsType & " order by Name")
        schools.TableName = "Schools"
        ' The table is named Schools and added to the form's dataset, which keeps it for as long
        ' as the control exists.
        dsReportDataSet.Tables.Add(schools)
        lbClasses.DataSource = schools

        ' Only the Name column is displayed. The whole row stays behind each item, which is how
        ' the builders reach the GUID.
        lbClasses.DisplayMember = "Name"

        Me.BackColor = Color.LightGreen 'Sets the background colour to match parent form

    End Sub
    ''' <summary>
    ''' Validates the week input, builds the table for the chosen report, picks the report class,
    ''' fills its formula fields and shows it modally. It returns without building anything if the
    ''' week check fails.
    ''' </summary>
    Sub Print() Implements IPrint.Print


        ' A four-character entry that failed validation leaves SelectedWeek empty; the check list
        ' also needs its To week.
        If Len(txtWeekNo.Text) <> 4 Or SelectedWeek = "" Or (chkCheckListOnly.Checked And SelectedWeek2 = "") Then
            MsgBox("Hey - Dont forget to enter a valid week number.", , "Week Number 1st")
            Exit Sub
        End If

        Dim rpt As ReportDocument
        ' The check list and the full sheet share one row layout but use different queries and
        ' report classes. The builder runs before SetDataSource below because that call reads the
        ' table the builder creates.
        If chkCheckListOnly.Checked Then
            PrintCheckListOnly()
            rpt = New crtWeeklyRollBySchoolCheckList()
        Else
            CreateReportDataAccount()
            rpt = New crtWeeklyRollBySchool()
        End If

        If rpt Is Nothing Then rpt = New crtWeeklyRollBySchool

        ' When A3 is ticked, this layout replaces whichever report was chosen above, including the
        ' check list report. The table bound to it is still the one built for the chosen option.
        If chkPrintA3.Checked Then
            rpt = New crtWeeklyRollBySchoolA3()
        End If

        ' If the builder returned early because no school was selected, this is the new table it
        ' created with no rows, and the viewer still opens with it.
        rpt.SetDataSource(dtReportDataTable)

        ' True And the check box gives just the check box state. The first group header section
        ' therefore forces a new page only when page breaks are ticked.
        rpt.ReportDefinition.Sections("GroupHeaderSection1").SectionFormat.EnableNewPageBefore = True And chkPageBreak.Checked

        ' Recomputes the Monday of the first week from its text. For a check list over several
        ' weeks, the day headings therefore show week one's dates.
        Dim WeekCommencing As Date = DateCheck(GetMondayDateFromYW(txtWeekNo.Text))

        ' Each date is wrapped in single quotes so that the formula is a string literal. Visual
        ' Basic's string conversion for the current culture turns the Date into text.
        rpt.DataDefinition.FormulaFields("MondaysDate").Text = "'" & WeekCommencing & "'"
        ' Tuesday to Friday are the Monday plus one to four days. A Monday of the 3rd gives the
        ' 4th, 5th, 6th and 7th.
        rpt.DataDefinition.FormulaFields("TuesdaysDate").Text = "'" & DateAdd(DateInterval.Day, 1, WeekCommencing) & "'"
        rpt.DataDefinition.FormulaFields("WednesdaysDate").Text = "'" & DateAdd(DateInterval.Day, 2, WeekCommencing) & "'"
        rpt.DataDefinition.FormulaFields("ThursdaysDate").Text = "'" & DateAdd(DateInterval.Day, 3, WeekCommencing) & "'"
        rpt.DataDefinition.FormulaFields("FridaysDate").Text = "'" & DateAdd(DateInterval.Day, 4, WeekCommencing) & "'"
        ' Apostrophes in the centre name are doubled so that they do not end the quoted formula
        ' string early.
        rpt.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        ' The heading shows the first week text exactly as typed. A check list's To week is not
        ' included.
        rpt.DataDefinition.FormulaFields("ReportSelection").Text = "' Year/Week " & txtWeekNo.Text & "'"

        ' Any exception raised while the viewer is created or shown is reported in a message box,
        ' so it does not escape the handler. The form is disposed after the dialog closes without
        ' an exception.
        Try
            Dim frm As New frmReportsViewer(rpt, "Weekly Roll")
            frm.ShowDialog()
            frm.Dispose()

        Catch ex As exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Runs on every keystroke. SelectedWeek is cleared first, so it holds a value only while the
    ''' whole current text has passed validation.
    ''' </summary>
    Private Sub txtWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtWeekNo.TextChanged

        Me.SelectedWeek = ""
        ' Nothing is checked until at least four characters are typed. Longer text is validated
        ' too, but Print rejects any length other than four.
        If Me.txtWeekNo.Text.Length > 3 Then
            If Not clsYearWeekDates.ValidateYearWeek(Me.txtWeekNo.Text) Then
                ' The message appears on every change while the text stays invalid. The week label
                ' is blanked so that an earlier range is not left on screen.
                MsgBox("Not a Valid Week Number", , "Year Week Number")
                Me.lblWeekEndingDate.Text = ""
                Exit Sub
            End If

            ' DisplayStartDate is saved for the second week box, which uses it as the start of its
            ' range.
            Dim startDate As Date = DateCheck(GetMondayDateFromYW(Me.txtWeekNo.Text))
            Me.DisplayStartDate = startDate

            ' The label runs from the Monday to the following Sunday, six days later. A Monday of
            ' the 3rd shows the 3rd to the 9th.
            Me.lblWeekEndingDate.Text = startDate & " - " & DateAdd(DateInterval.Day, 6, startDate)
            Me.SelectedWeek = Me.txtWeekNo.Text
            Me.isNewTransactionsTable = False
        End If
    End Sub
    ''' <summary>
    ''' Works like the first week handler, but for the check list's To week, and it writes to the
    ''' same label.
    ''' </summary>
    Private Sub txtWeekNo2_TextChanged(sender As Object, e As EventArgs) Handles txtWeekNo2.TextChanged

        Me.SelectedWeek2 = ""
        If Me.txtWeekNo2.Text.Length > 3 Then
            If Not clsYearWeekDates.ValidateYearWeek(Me.txtWeekNo2.Text) Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
                Me.lblWeekEndingDate.Text = ""
                Exit Sub
            End If

            ' Only the To week's Monday is stored here. The start of the range in the label still
            ' comes from the first week.
            Me.DisplayEndDate = DateCheck(GetMondayDateFromYW(Me.txtWeekNo2.Text))

            ' Shows week one's Monday through the Sunday of the To week. If the first box has
            ' never passed validation, DisplayStartDate still holds the default Date value.
            Me.lblWeekEndingDate.Text = Me.DisplayStartDate & " - " & DateAdd(DateInterval.Day, 6, Me.DisplayEndDate)
            Me.SelectedWeek2 = Me.txtWeekNo2.Text

        End If
    End Sub
    ''' <summary>
    ''' Builds the single-week sheet from fee transactions in SelectedWeek. Each selected school
    ''' gets one row per child with AM and PM slots for Monday to Friday, followed by padding rows
    ''' and, optionally, a blank page.
    ''' </summary>
    Private Sub CreateReportDataAccount()

        ' Rows per printed page, used both for padding a school's last page and for the size of an
        ' extra blank page.
        Const MaxPositions = 12
        ' Counts the children added for the school being processed. It goes back to zero when the
        ' school changes.
        Dim intPosition As Integer = 0
        Dim intNoOfBlankCells As Integer = 0

        Dim strSelectedSchools As String = ""
        Dim strWHERE As String = ""
        Dim ChildID As String = ""
        ' The "New" sentinel means no school has been seen yet, so no padding is written before
        ' the first school.
        Dim previousSchoolname As String = "New"
        Dim FoundChild As dsReportsRolls.WeeklyRollBySchoolRow
        Dim NewChild As dsReportsRolls.WeeklyRollBySchoolRow
        Dim dtTransactions As DataTable
        Dim strsql As String
        Dim transDate As date

        ' A new table on every call, so nothing from an earlier run remains, even when the method
        ' returns early below.
        dtReportDataTable = New dsReportsRolls.WeeklyRollBySchoolDataTable

        ' Builds a quoted, comma-joined list of the selected school GUIDs. Two schools give
        ' 'A','B', once the trailing comma is trimmed off.
        For Each itmCurrent As DataRowView In lbClasses.SelectedItems
            strSelectedSchools &= "'" & itmCurrent.Item("ClassificationsGUID") & "',"
        Next

        strSelectedSchools = strSelectedSchools.TrimEnd(",")

        ' With no school selected the list is empty. The method stops before querying, leaving the
        ' table empty.
        If strSelectedSchools = "" Then
            MsgBox("No Selected School", , "No School have been selected")
            strSelectedSchools = ""
            Exit Sub
        End If

        ' Restricts the query to the selected schools, on top of the schools-type filter in the
        ' query itself.
        strWHERE &= " SchoolGuid in (" & strSelectedSchools & ")"

        ' An empty GUID string is the sentinel for "no child row pending". While it holds, the
        ' child-change step does not add NewChild to the table.
        ChildID = Guid.Empty.ToString
        previousSchoolname = "New"

        ' DISTINCT merges transaction rows whose selected columns are identical. Ordering by
        ' school, then surname and first name, keeps each school's rows together, so the loop can
        ' spot a new school or child by comparing with the previous row.
        strsql = " Select DISTINCT Children.ChildrenGuid as ChildGuid, Children.Surname, Children.FirstName, " &
                 " AccountTransactions.EntryType, AccountTransactions.YearWeek, AccountTransactions.TransDate, " &
                 " AccountTransactions.TypeOfCare, AccountTransactions.Absent, " &
                 " Classifications.TypeID, Classifications.Name as NameOfSchool, " &
                 " Classifications.ClassificationsGUID as SchoolGuid " &
                 " FROM((AccountTransactions INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid)" &
                 " INNER JOIN Sessions On AccountTransactions.EntryGuid = Sessions.SessionsGuid)" &
                 " INNER JOIN Classifications On Children.SchoolGuid = Classifications.ClassificationsGuid " &
                 " WHERE AccountTransactions.EntryType  = " & EntryTypes.Fees &
                 " And AccountTransactions.YearWeek = '" & SelectedWeek & "' " &
                 " And Classifications.TypeID  = " & TypeOfClassification.SchoolsType & "  and " & strWHERE &
                 " Order By Classifications.Name, Children.Surname, Children.Firstname "

        dtTransactions = gblDBConnector.GetDataTable(strsql)

        ' These first rows are only placeholders. The sentinel keeps NewChild from being added
        ' before a real child row replaces it.
        NewChild = dtReportDataTable.NewRow
        FoundChild = dtReportDataTable.NewRow

        For Each Row As DataRow In dtTransactions.Rows
            ' If the text does not parse, TryParse sets transDate to Date.MinValue, whose weekday
            ' is Monday, so that row is marked against Monday.
            Date.TryParse(Row("TransDate").ToString, transDate)

            ' A change of child. The school check runs only inside this branch, because a new
            ' school always comes with a new child ID.
            If ChildID <> Row("ChildGuid") Then
                'Changing School here...
                If previousSchoolname <> Row("NameOfSchool") & " Weekly Sign On Sheet" Then
                    ' Skipped for the first school, where there is no earlier child to write and
                    ' no page to close.
                    If previousSchoolname <> "New" Then
                        'Adding ChildID
                        dtReportDataTable.Rows.Add(NewChild)
                        ' Resetting to the sentinel makes the child-change step below skip the
                        ' add, so the closing school's last child is not written a second time.
                        ChildID = Guid.Empty.ToString

                        'Need to add Blank Rows Here
                        If chkPageBreak.Checked Then
                            ' Pads the school's last page to a multiple of MaxPositions rows. With
                            ' 5 children this adds 12 - 5 = 7 blank rows, and with 25 it adds 12 -
                            ' 1 = 11. With exactly 12 or 24 children it adds none, since the
                            ' outer Mod turns 12 into 0.
                            intNoOfBlankCells = (MaxPositions - (intPosition Mod MaxPositions)) Mod MaxPositions
                        Else
                            intNoOfBlankCells = 0
                        End If

                        ' Each blank row has only the closing school's suffixed name and all ten
                        ' slots set to "True". It has no names and no child ID.
                        While intNoOfBlankCells > 0
                            FoundChild = dtReportDataTable.NewRow
                            FoundChild("NameOfSchool") = previousSchoolname
                            FoundChild("MondayAM") = "True"
                            FoundChild("TuesdayAM") = "True"
                            FoundChild("WednesdayAM") = "True"
                            FoundChild("ThursdayAM") = "True"
                            FoundChild("FridayAM") = "True"

                            FoundChild("MondayPM") = "True"
                            FoundChild("TuesdayPM") = "True"
                            FoundChild("WednesdayPM") = "True"
                            FoundChild("ThursdayPM") = "True"
                            FoundChild("FridayPM") = "True"

                            dtReportDataTable.Rows.Add(FoundChild)
                            intNoOfBlankCells -= 1
                        End While

                        ' The count restarts only after the closing school's padding has been
                        ' worked out from it.
                        intPosition = 0

                        ' With page breaks on, the padding above has already completed the
                        ' school's last page, so these 12 rows fill exactly one more page.
                        If chkBlankPage.Checked Then
                            intNoOfBlankCells = MaxPositions
                            While intNoOfBlankCells > 0
                                FoundChild = dtReportDataTable.NewRow
                                FoundChild("NameOfSchool") = previousSchoolname
                                FoundChild("MondayAM") = "True"
                                FoundChild("TuesdayAM") = "True"
                                FoundChild("WednesdayAM") = "True"
                                FoundChild("ThursdayAM") = "True"
                                FoundChild("FridayAM") = "True"

                                FoundChild("MondayPM") = "True"
                                FoundChild("TuesdayPM") = "True"
                                FoundChild("WednesdayPM") = "True"
                                FoundChild("ThursdayPM") = "True"
                                FoundChild("FridayPM") = "True"
                                dtReportDataTable.Rows.Add(FoundChild)
                                intNoOfBlankCells -= 1
                            End While
                        End If
                    End If
                    ' Set after the padding, because the blank rows above must carry the name of
                    ' the school being closed.
                    previousSchoolname = Row("NameOfSchool") & " Weekly Sign On Sheet"
                End If

                'Changing Child Here - ADD NEW ROW
                'Need to check if Child EXISTS BEFORE ADDING A NEW ROW
                If ChildID <> Guid.Empty.ToString Then
                    ' Reached on every child change. The sentinel skips it for the very first row
                    ' and right after a school change, where the pending child was already
                    ' written.
                    dtReportDataTable.Rows.Add(NewChild)
                End If
                ' Every slot starts as "False" and changes only when a transaction row for that
                ' weekday and care type arrives.
                NewChild = dtReportDataTable.NewRow
                NewChild("NameOfSchool") = Row("NameOfSchool") & " Weekly Sign On Sheet"
                NewChild("Surname") = Row("Surname")
                NewChild("FirstName") = Row("FirstName")
                NewChild("ChildID") = Row("ChildGuid")
                ChildID = Row("ChildGuid")

                NewChild("MondayAM") = "False"
                NewChild("MondayPM") = "False"
                NewChild("TuesdayAM") = "False"
                NewChild("TuesdayPM") = "False"
                NewChild("WednesdayAM") = "False"
                NewChild("WednesdayPM") = "False"
                NewChild("ThursdayAM") = "False"
                NewChild("ThursdayPM") = "False"
                NewChild("FridayAM") = "False"
                NewChild("FridayPM") = "False"
                ' Counted once per child rather than once per transaction, so the padding follows
                ' the number of child rows printed for the school.
                intPosition += 1
            End If
            ' Copied onto the child row for every transaction, so the row ends up holding the last
            ' transaction's care type. Each test below reads the value just copied from the
            ' current row.
            NewChild("TypeOfCare") = Row("TypeOfCare")
            'It has already been checked if the child has a day of week as Saturday or Sunday. 
            '  Therefore, We don't need look for them again.
            Select Case transDate.DayOfWeek
                ' Before school care fills AM, after school care fills PM, and the four listed
                ' full-day types fill both. An absent session shows "(A)" instead of "True". A
                ' later row for the same slot overwrites an earlier one, so one absent and one
                ' attended row give whichever comes last.
                Case DayOfWeek.Monday
                    If NewChild("TypeOfCare") = TypeOfCare.BeforeSchoolCare Then
                        NewChild("MondayAM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.AfterSchoolCare Then
                        NewChild("MondayPM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.VacationalCare Or NewChild("TypeOfCare") = TypeOfCare.LongDayCare Or NewChild("TypeOfCare") = TypeOfCare.OccasionalCare Or NewChild("TypeOfCare") = TypeOfCare.PreSchoolCare Then
                        NewChild("MondayAM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                        NewChild("MondayPM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                    End If
                ' Tuesday to Friday use the same mapping as Monday, each on its own pair of slots.
                Case DayOfWeek.Tuesday
                    If NewChild("TypeOfCare") = TypeOfCare.BeforeSchoolCare Then
                        NewChild("TuesdayAM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.AfterSchoolCare Then
                        NewChild("TuesdayPM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.VacationalCare Or NewChild("TypeOfCare") = TypeOfCare.LongDayCare Or NewChild("TypeOfCare") = TypeOfCare.OccasionalCare Or NewChild("TypeOfCare") = TypeOfCare.PreSchoolCare Then
                        NewChild("TuesdayAM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                        NewChild("TuesdayPM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                    End If
                Case DayOfWeek.Wednesday
                    If NewChild("TypeOfCare") = TypeOfCare.BeforeSchoolCare Then
                        NewChild("WednesdayAM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.AfterSchoolCare Then
                        NewChild("WednesdayPM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.VacationalCare Or NewChild("TypeOfCare") = TypeOfCare.LongDayCare Or NewChild("TypeOfCare") = TypeOfCare.OccasionalCare Or NewChild("TypeOfCare") = TypeOfCare.PreSchoolCare Then
                        NewChild("WednesdayAM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                        NewChild("WednesdayPM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                    End If
                Case DayOfWeek.Thursday
                    If NewChild("TypeOfCare") = TypeOfCare.BeforeSchoolCare Then
                        NewChild("ThursdayAM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.AfterSchoolCare Then
                        NewChild("ThursdayPM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.VacationalCare Or NewChild("TypeOfCare") = TypeOfCare.LongDayCare Or NewChild("TypeOfCare") = TypeOfCare.OccasionalCare Or NewChild("TypeOfCare") = TypeOfCare.PreSchoolCare Then
                        NewChild("ThursdayAM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                        NewChild("ThursdayPM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                    End If
                Case DayOfWeek.Friday
                    If NewChild("TypeOfCare") = TypeOfCare.BeforeSchoolCare Then
                        NewChild("FridayAM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.AfterSchoolCare Then
                        NewChild("FridayPM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.VacationalCare Or NewChild("TypeOfCare") = TypeOfCare.LongDayCare Or NewChild("TypeOfCare") = TypeOfCare.OccasionalCare Or NewChild("TypeOfCare") = TypeOfCare.PreSchoolCare Then
                        NewChild("FridayAM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                        NewChild("FridayPM") = IIf(BoolCheck(Row("Absent")), "(A)", "True")
                    End If
                ' Weekend days and any other value leave every slot as it is.
                Case DayOfWeek.Saturday
                Case DayOfWeek.Sunday
                Case Else
            End Select

        Next
        ' The last child is otherwise written only when a later child or school starts. With no
        ' transactions at all, ChildID is still the sentinel and nothing is added.
        If ChildID <> Guid.Empty.ToString Then
            dtReportDataTable.Rows.Add(NewChild)
        End If

        'Need to add Blank Rows Here
        If chkPageBreak.Checked Then
            ' This padding is for the last school. A full last page, or no rows at all, adds none.
            intNoOfBlankCells = (MaxPositions - (intPosition Mod MaxPositions)) Mod MaxPositions
        Else
            intNoOfBlankCells = 0
        End If

        ' Padding for the final school, with the same blank row shape as the padding inside the
        ' loop.
        While intNoOfBlankCells > 0
            NewChild = dtReportDataTable.NewRow
            NewChild("NameOfSchool") = previousSchoolname
            NewChild("MondayAM") = "True"
            NewChild("MondayPM") = "True"
            NewChild("TuesdayAM") = "True"
            NewChild("TuesdayPM") = "True"
            NewChild("WednesdayAM") = "True"
            NewChild("WednesdayPM") = "True"
            NewChild("ThursdayAM") = "True"
            NewChild("ThursdayPM") = "True"
            NewChild("FridayAM") = "True"
            NewChild("FridayPM") = "True"
            dtReportDataTable.Rows.Add(NewChild)
            intNoOfBlankCells -= 1
        End While

        ' With no transactions at all this still adds a page of blank rows, named "New" because no
        ' school was ever seen.
        If chkBlankPage.Checked Then
            intNoOfBlankCells = MaxPositions
            While intNoOfBlankCells > 0
                FoundChild = dtReportDataTable.NewRow
                FoundChild("NameOfSchool") = previousSchoolname
                FoundChild("MondayAM") = "True"
                FoundChild("TuesdayAM") = "True"
                FoundChild("WednesdayAM") = "True"
                FoundChild("ThursdayAM") = "True"
                FoundChild("FridayAM") = "True"

                FoundChild("MondayPM") = "True"
                FoundChild("TuesdayPM") = "True"
                FoundChild("WednesdayPM") = "True"
                FoundChild("ThursdayPM") = "True"
                FoundChild("FridayPM") = "True"
                dtReportDataTable.Rows.Add(FoundChild)
                intNoOfBlankCells -= 1
            End While
        End If

    End Sub
    ''' <summary>
    ''' Builds the check list over the inclusive week range from SelectedWeek to SelectedWeek2. It
    ''' groups children by school and pads pages the same way as the single-week builder, but it
    ''' only ticks slots.
    ''' </summary>
    Private Sub PrintCheckListOnly()

        Const MaxPositions = 12
        Dim intPosition As Integer = 0
        Dim intNoOfBlankCells As Integer = 0

        Dim strSelectedSchools As String = ""
        Dim strWHERE As String = ""
        Dim ChildID As String = ""
        Dim previousSchoolname As String = "New"
        Dim FoundChild As dsReportsRolls.WeeklyRollBySchoolRow
        Dim NewChild As dsReportsRolls.WeeklyRollBySchoolRow
        Dim dtTransactions As DataTable
        Dim strsql As String
        Dim transDate As date

        dtReportDataTable = New dsReportsRolls.WeeklyRollBySchoolDataTable

        ' The same quoted GUID list as the single-week builder, with the same early return when
        ' nothing is selected.
        For Each itmCurrent As DataRowView In lbClasses.SelectedItems
            strSelectedSchools &= "'" & itmCurrent.Item("ClassificationsGUID") & "',"
        Next

        strSelectedSchools = strSelectedSchools.TrimEnd(",")

        If strSelectedSchools = "" Then
            MsgBox("No Selected School", , "No School have been selected")
            strSelectedSchools = ""
            Exit Sub
        End If

        strWHERE &= " SchoolGuid in (" & strSelectedSchools & ")"

        ChildID = Guid.Empty.ToString
        previousSchoolname = "New"


        'Changes Select to DISTINCT to group for a child and fixes duplicate entry bug
        strsql = " Select DISTINCT Children.ChildrenGuid as ChildGuid, Children.Surname, Children.FirstName, " &
         " AccountTransactions.EntryType, AccountTransactions.YearWeek, AccountTransactions.TransDate, " &
         " AccountTransactions.TypeOfCare, AccountTransactions.Absent, " &
         " Classifications.TypeID, Classifications.Name as NameOfSchool, " &
         " Classifications.ClassificationsGUID as SchoolGuid " &
         " FROM((AccountTransactions INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid)" &
         " INNER JOIN Sessions On AccountTransactions.EntryGuid = Sessions.SessionsGuid)" &
         " INNER JOIN Classifications On Children.SchoolGuid = Classifications.ClassificationsGuid " &
         " WHERE AccountTransactions.EntryType  = 2 " &
         $" And AccountTransactions.YearWeek Between '{SelectedWeek}' and '{SelectedWeek2}'" &
         " And Classifications.TypeID  = " & TypeOfClassification.SchoolsType & "  and " & strWHERE &
         " Order By Classifications.Name, Children.Surname, Children.Firstname, AccountTransactions.TransDate "

        ' The week range is compared as text and includes both ends.
        dtTransactions = gblDBConnector.GetDataTable(strsql)

        ' The query also orders each child's rows by TransDate, so their transactions across the
        ' weeks arrive in date order. These two rows are placeholders, as in the single-week
        ' builder.
        NewChild = dtReportDataTable.NewRow
        FoundChild = dtReportDataTable.NewRow

        For Each Row As DataRow In dtTransactions.Rows
            ' An unparsable date again leaves Date.MinValue, a Monday.
            Date.TryParse(Row("TransDate").ToString, transDate)

            If ChildID <> Row("ChildGuid") Then
                'Changing School here...
                If previousSchoolname <> Row("NameOfSchool") & " Weekly Sign On Sheet" Then
                    ' Closing a school writes its last child, resets the sentinel, pads the page
                    ' and optionally adds a blank page, in the same order as the single-week
                    ' builder.
                    If previousSchoolname <> "New" Then
                        'Adding ChildID
                        dtReportDataTable.Rows.Add(NewChild)
                        ChildID = Guid.Empty.ToString

                        'Need to add Blank Rows Here
                        If chkPageBreak.Checked Then
                            ' Same padding rule as the single-week sheet: 12 - (children Mod 12)
                            ' rows, none for a full page.
                            intNoOfBlankCells = (MaxPositions - (intPosition Mod MaxPositions)) Mod MaxPositions
                        Else
                            intNoOfBlankCells = 0
                        End If

                        While intNoOfBlankCells > 0
                            FoundChild = dtReportDataTable.NewRow
                            FoundChild("NameOfSchool") = previousSchoolname
                            FoundChild("MondayAM") = "True"
                            FoundChild("TuesdayAM") = "True"
                            FoundChild("WednesdayAM") = "True"
                            FoundChild("ThursdayAM") = "True"
                            FoundChild("FridayAM") = "True"

                            FoundChild("MondayPM") = "True"
                            FoundChild("TuesdayPM") = "True"
                            FoundChild("WednesdayPM") = "True"
                            FoundChild("ThursdayPM") = "True"
                            FoundChild("FridayPM") = "True"

                            dtReportDataTable.Rows.Add(FoundChild)
                            intNoOfBlankCells -= 1
                        End While

                        intPosition = 0

                        If chkBlankPage.Checked Then
                            intNoOfBlankCells = MaxPositions
                            While intNoOfBlankCells > 0
                                FoundChild = dtReportDataTable.NewRow
                                FoundChild("NameOfSchool") = previousSchoolname
                                FoundChild("MondayAM") = "True"
                                FoundChild("TuesdayAM") = "True"
                                FoundChild("WednesdayAM") = "True"
                                FoundChild("ThursdayAM") = "True"
                                FoundChild("FridayAM") = "True"

                                FoundChild("MondayPM") = "True"
                                FoundChild("TuesdayPM") = "True"
                                FoundChild("WednesdayPM") = "True"
                                FoundChild("ThursdayPM") = "True"
                                FoundChild("FridayPM") = "True"
                                dtReportDataTable.Rows.Add(FoundChild)
                                intNoOfBlankCells -= 1
                            End While
                        End If
                    End If
                    ' Recorded after the padding so that the blank rows keep the closing school's
                    ' name.
                    previousSchoolname = Row("NameOfSchool") & " Weekly Sign On Sheet"
                End If

                'Changing Child Here - ADD NEW ROW
                'Need to check if Child EXISTS BEFORE ADDING A NEW ROW
                If ChildID <> Guid.Empty.ToString Then
                    dtReportDataTable.Rows.Add(NewChild)
                End If
                NewChild = dtReportDataTable.NewRow
                NewChild("NameOfSchool") = Row("NameOfSchool") & " Weekly Sign On Sheet"
                NewChild("Surname") = Row("Surname")
                NewChild("FirstName") = Row("FirstName")
                NewChild("ChildID") = Row("ChildGuid")
                ChildID = Row("ChildGuid")

                NewChild("MondayAM") = "False"
                NewChild("MondayPM") = "False"
                NewChild("TuesdayAM") = "False"
                NewChild("TuesdayPM") = "False"
                NewChild("WednesdayAM") = "False"
                NewChild("WednesdayPM") = "False"
                NewChild("ThursdayAM") = "False"
                NewChild("ThursdayPM") = "False"
                NewChild("FridayAM") = "False"
                NewChild("FridayPM") = "False"
                ' One count per child, no matter how many weeks of transactions the child has.
                intPosition += 1
            End If
            NewChild("TypeOfCare") = Row("TypeOfCare")
            'It has already been checked if the child has a day of week as Saturday or Sunday. 
            '  Therefore, We don't need look for them again.
            Select Case transDate.DayOfWeek
                ' A slot is ticked if any week in the range has a matching transaction on that
                ' weekday. For example, after school care on the Monday of only the first week
                ' still ticks MondayPM. Absence is not checked, so an absent session ticks its
                ' slot as well.
                Case DayOfWeek.Monday
                    If NewChild("TypeOfCare") = TypeOfCare.BeforeSchoolCare Then
                        NewChild("MondayAM") = "True"
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.AfterSchoolCare Then
                        NewChild("MondayPM") = "True"
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.VacationalCare Or NewChild("TypeOfCare") = TypeOfCare.LongDayCare Or NewChild("TypeOfCare") = TypeOfCare.OccasionalCare Or NewChild("TypeOfCare") = TypeOfCare.PreSchoolCare Then
                        NewChild("MondayAM") = "True"
                        NewChild("MondayPM") = "True"
                    End If
                Case DayOfWeek.Tuesday
                    If NewChild("TypeOfCare") = TypeOfCare.BeforeSchoolCare Then
                        NewChild("TuesdayAM") = "True"
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.AfterSchoolCare Then
                        NewChild("TuesdayPM") = "True"
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.VacationalCare Or NewChild("TypeOfCare") = TypeOfCare.LongDayCare Or NewChild("TypeOfCare") = TypeOfCare.OccasionalCare Or NewChild("TypeOfCare") = TypeOfCare.PreSchoolCare Then
                        NewChild("TuesdayAM") = "True"
                        NewChild("TuesdayPM") = "True"
                    End If
                Case DayOfWeek.Wednesday
                    If NewChild("TypeOfCare") = TypeOfCare.BeforeSchoolCare Then
                        NewChild("WednesdayAM") = "True"
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.AfterSchoolCare Then
                        NewChild("WednesdayPM") = "True"
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.VacationalCare Or NewChild("TypeOfCare") = TypeOfCare.LongDayCare Or NewChild("TypeOfCare") = TypeOfCare.OccasionalCare Or NewChild("TypeOfCare") = TypeOfCare.PreSchoolCare Then
                        NewChild("WednesdayAM") = "True"
                        NewChild("WednesdayPM") = "True"
                    End If
                Case DayOfWeek.Thursday
                    If NewChild("TypeOfCare") = TypeOfCare.BeforeSchoolCare Then
                        NewChild("ThursdayAM") = "True"
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.AfterSchoolCare Then
                        NewChild("ThursdayPM") = "True"
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.VacationalCare Or NewChild("TypeOfCare") = TypeOfCare.LongDayCare Or NewChild("TypeOfCare") = TypeOfCare.OccasionalCare Or NewChild("TypeOfCare") = TypeOfCare.PreSchoolCare Then
                        NewChild("ThursdayAM") = "True"
                        NewChild("ThursdayPM") = "True"
                    End If
                Case DayOfWeek.Friday
                    If NewChild("TypeOfCare") = TypeOfCare.BeforeSchoolCare Then
                        NewChild("FridayAM") = "True"
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.AfterSchoolCare Then
                        NewChild("FridayPM") = "True"
                    End If
                    If NewChild("TypeOfCare") = TypeOfCare.VacationalCare Or NewChild("TypeOfCare") = TypeOfCare.LongDayCare Or NewChild("TypeOfCare") = TypeOfCare.OccasionalCare Or NewChild("TypeOfCare") = TypeOfCare.PreSchoolCare Then
                        NewChild("FridayAM") = "True"
                        NewChild("FridayPM") = "True"
                    End If
                ' Weekend and other values tick nothing.
                Case DayOfWeek.Saturday
                Case DayOfWeek.Sunday
                Case Else
            End Select

        Next
        ' Writes the final child, unless no transaction was read.
        If ChildID <> Guid.Empty.ToString Then
            dtReportDataTable.Rows.Add(NewChild)
        End If

        'Need to add Blank Rows Here
        If chkPageBreak.Checked Then
            intNoOfBlankCells = (MaxPositions - (intPosition Mod MaxPositions)) Mod MaxPositions
        Else
            intNoOfBlankCells = 0
        End If

        While intNoOfBlankCells > 0
            NewChild = dtReportDataTable.NewRow
            NewChild("NameOfSchool") = previousSchoolname
            NewChild("MondayAM") = "True"
            NewChild("MondayPM") = "True"
            NewChild("TuesdayAM") = "True"
            NewChild("TuesdayPM") = "True"
            NewChild("WednesdayAM") = "True"
            NewChild("WednesdayPM") = "True"
            NewChild("ThursdayAM") = "True"
            NewChild("ThursdayPM") = "True"
            NewChild("FridayAM") = "True"
            NewChild("FridayPM") = "True"
            dtReportDataTable.Rows.Add(NewChild)
            intNoOfBlankCells -= 1
        End While

        ' As in the single-week builder, this page is named "New" when the query returned no rows.
        If chkBlankPage.Checked Then
            intNoOfBlankCells = MaxPositions
            While intNoOfBlankCells > 0
                FoundChild = dtReportDataTable.NewRow
                FoundChild("NameOfSchool") = previousSchoolname
                FoundChild("MondayAM") = "True"
                FoundChild("TuesdayAM") = "True"
                FoundChild("WednesdayAM") = "True"
                FoundChild("ThursdayAM") = "True"
                FoundChild("FridayAM") = "True"

                FoundChild("MondayPM") = "True"
                FoundChild("TuesdayPM") = "True"
                FoundChild("WednesdayPM") = "True"
                FoundChild("ThursdayPM") = "True"
                FoundChild("FridayPM") = "True"
                dtReportDataTable.Rows.Add(FoundChild)
                intNoOfBlankCells -= 1
            End While
        End If

    End Sub
    ''' <summary>
    ''' Builds the single-week sheet from the Transactions table, keyed by integer child IDs, with 0
    ''' as the sentinel for no pending child. It takes the weekday from DayOfWeekNo and the care
    ''' type from TOC.
    ''' </summary>
    Private Sub CreateReportData()

        Const MaxPositions = 12
        Dim intPosition As Integer = 0
        Dim intNoOfBlankCells As Integer = 0

        Dim strSelectedSchools As String = ""
        Dim strWHERE As String = ""
        Dim ChildID As Int64 = 0
        Dim previousSchoolname As String = "New"
        Dim FoundChild As dsReportsRolls.WeeklyRollBySchoolRow
        Dim NewChild As dsReportsRolls.WeeklyRollBySchoolRow
        Dim dtTransactions As DataTable
        Dim strsql As String

        dtReportDataTable = New dsReportsRolls.WeeklyRollBySchoolDataTable

        For Each itmCurrent As DataRowView In lbClasses.SelectedItems
            ' String.Format turns the GUID value into text before it is quoted.
            strSelectedSchools &= "'" & String.Format("{0}", itmCurrent.Item("ClassificationsGuid")) & "',"
        Next

        strSelectedSchools = strSelectedSchools.TrimEnd(",")

        ' This method does not return here, so with nothing selected the query runs with an empty
        ' SchoolGuid list.
        If strSelectedSchools = "" Then
            MsgBox("No Selected School", , "No School have been selected")
            strSelectedSchools = ""
        End If

        strWHERE &= " SchoolGuid in (" & strSelectedSchools & ")"

        ChildID = 0
        previousSchoolname = "New"
        ' Schools are joined by GUID, while children and sessions are joined through ID columns.
        strsql = " Select DISTINCT Children.ID as ChildID, Children.Surname, Children.FirstName, " &
            " Transactions.EntryType, Transactions.YearWeek, Transactions.TransDate, Transactions.DayOfWeekNo, Transactions.TOC,  " &
            " Classifications.TypeID, Classifications.Name as NameOfSchool, " &
            " Classifications.ID as SchoolID " &
            " FROM((Transactions INNER JOIN Children ON Transactions.ChildID = Children.ID)" &
            " INNER JOIN Sessions On Transactions.EntryID = Sessions.ID) INNER JOIN Classifications On Children.SchoolGuid = Classifications.ClassificationsGuid " &
            " WHERE Transactions.EntryType  = " & EntryTypes.Fees &
            " And Transactions.YearWeek = '" & SelectedWeek & "' " &
            " And Classifications.TypeID  = " & TypeOfClassification.SchoolsType & "  and " & strWHERE &
            " Order By Classifications.Name, Children.Surname, Children.Firstname "

        dtTransactions = gblDBConnector.GetDataTable(strsql)

        NewChild = dtReportDataTable.NewRow
        FoundChild = dtReportDataTable.NewRow


        For Each Row As DataRow In dtTransactions.Rows

            ' ChildID is an Int64, so the row's ChildID is compared as a number.
            If ChildID <> Row("ChildID") Then
                'Changing School here...
                If previousSchoolname <> Row("NameOfSchool") & " Weekly Sign On Sheet" Then
                    If previousSchoolname <> "New" Then
                        'Adding ChildID
                        dtReportDataTable.Rows.Add(NewChild)
                        ChildID = 0
                        'Need to add Blank Rows Here
                        If chkPageBreak.Checked Then
                            ' Without a second Mod, a full page still gets padding: 12 children
                            ' give 12 - 0 = 12 blank rows, and 5 give 7.
                            intNoOfBlankCells = MaxPositions - (intPosition Mod MaxPositions)
                        Else
                            intNoOfBlankCells = 0
                        End If

                        While intNoOfBlankCells > 0
                            FoundChild = dtReportDataTable.NewRow
                            FoundChild("NameOfSchool") = previousSchoolname
                            FoundChild("MondayAM") = "True"
                            FoundChild("TuesdayAM") = "True"
                            FoundChild("WednesdayAM") = "True"
                            FoundChild("ThursdayAM") = "True"
                            FoundChild("FridayAM") = "True"

                            FoundChild("MondayPM") = "True"
                            FoundChild("TuesdayPM") = "True"
                            FoundChild("WednesdayPM") = "True"
                            FoundChild("ThursdayPM") = "True"
                            FoundChild("FridayPM") = "True"

                            dtReportDataTable.Rows.Add(FoundChild)
                            intNoOfBlankCells -= 1
                        End While

                        intPosition = 0

                        If chkBlankPage.Checked Then
                            intNoOfBlankCells = MaxPositions
                            While intNoOfBlankCells > 0
                                FoundChild = dtReportDataTable.NewRow
                                FoundChild("NameOfSchool") = previousSchoolname
                                FoundChild("MondayAM") = "True"
                                FoundChild("TuesdayAM") = "True"
                                FoundChild("WednesdayAM") = "True"
                                FoundChild("ThursdayAM") = "True"
                                FoundChild("FridayAM") = "True"

                                FoundChild("MondayPM") = "True"
                                FoundChild("TuesdayPM") = "True"
                                FoundChild("WednesdayPM") = "True"
                                FoundChild("ThursdayPM") = "True"
                                FoundChild("FridayPM") = "True"
                                dtReportDataTable.Rows.Add(FoundChild)
                                intNoOfBlankCells -= 1
                            End While
                        End If
                    End If
                    previousSchoolname = Row("NameOfSchool") & " Weekly Sign On Sheet"
                End If

                'Changing Child Here - ADD NEW ROW
                'Need to check if Child EXISTS BEFORE ADDING A NEW ROW
                If ChildID > 0 Then
                    dtReportDataTable.Rows.Add(NewChild)
                End If
                NewChild = dtReportDataTable.NewRow
                NewChild("NameOfSchool") = Row("NameOfSchool") & " Weekly Sign On Sheet"
                NewChild("Surname") = Row("Surname")
                NewChild("FirstName") = Row("FirstName")
                NewChild("ChildID") = Row("ChildID")
                ChildID = Row("ChildID")

                NewChild("MondayAM") = "False"
                NewChild("MondayPM") = "False"
                NewChild("TuesdayAM") = "False"
                NewChild("TuesdayPM") = "False"
                NewChild("WednesdayAM") = "False"
                NewChild("WednesdayPM") = "False"
                NewChild("ThursdayAM") = "False"
                NewChild("ThursdayPM") = "False"
                NewChild("FridayAM") = "False"
                NewChild("FridayPM") = "False"
                intPosition += 1
            End If

            ' DayOfWeekNo is matched against Visual Basic's weekday constants, which run from
            ' vbSunday = 1 to vbSaturday = 7.
            Select Case NumCheck(Row("DayOfWeekNo"))

                Case vbSunday, vbSaturday
                Case vbMonday
                    If Row("TOC") = TypeOfCare.BeforeSchoolCare Then
                        NewChild("MondayAM") = "True"
                    End If
                    If Row("TOC") = TypeOfCare.AfterSchoolCare Then
                        NewChild("MondayPM") = "True"
                    End If
                    ' In this builder FamilyDayCare and Nanny also fill both halves, making six
                    ' full-day types.
                    If Row("TOC") = TypeOfCare.VacationalCare Or
                        Row("TOC") = TypeOfCare.FamilyDayCare Or
                        Row("TOC") = TypeOfCare.LongDayCare Or
                        Row("TOC") = TypeOfCare.Nanny Or
                        Row("TOC") = TypeOfCare.OccasionalCare Or
                        Row("TOC") = TypeOfCare.PreSchoolCare Then
                        NewChild("MondayAM") = "True"
                        NewChild("MondayPM") = "True"
                    End If
                Case vbTuesday
                    If Row("TOC") = TypeOfCare.BeforeSchoolCare Then
                        NewChild("TuesdayAM") = "True"
                    End If
                    If Row("TOC") = TypeOfCare.AfterSchoolCare Then
                        NewChild("TuesdayPM") = "True"
                    End If
                    If Row("TOC") = TypeOfCare.VacationalCare Or
                        Row("TOC") = TypeOfCare.FamilyDayCare Or
                        Row("TOC") = TypeOfCare.LongDayCare Or
                        Row("TOC") = TypeOfCare.Nanny Or
                        Row("TOC") = TypeOfCare.OccasionalCare Or
                        Row("TOC") = TypeOfCare.PreSchoolCare Then
                        NewChild("TuesdayAM") = "True"
                        NewChild("TuesdayPM") = "True"
                    End If
                Case vbWednesday
                    If Row("TOC") = TypeOfCare.BeforeSchoolCare Then
                        NewChild("WednesdayAM") = "True"
                    End If
                    If Row("TOC") = TypeOfCare.AfterSchoolCare Then
                        NewChild("WednesdayPM") = "True"
                    End If
                    If Row("TOC") = TypeOfCare.VacationalCare Or
                        Row("TOC") = TypeOfCare.FamilyDayCare Or
                        Row("TOC") = TypeOfCare.LongDayCare Or
                        Row("TOC") = TypeOfCare.Nanny Or
                        Row("TOC") = TypeOfCare.OccasionalCare Or
                        Row("TOC") = TypeOfCare.PreSchoolCare Then
                        NewChild("WednesdayAM") = "True"
                        NewChild("WednesdayPM") = "True"
                    End If
                Case vbThursday
                    If Row("TOC") = TypeOfCare.BeforeSchoolCare Then
                        NewChild("ThursdayAM") = "True"
                    End If
                    If Row("TOC") = TypeOfCare.AfterSchoolCare Then
                        NewChild("ThursdayPM") = "True"
                    End If
                    If Row("TOC") = TypeOfCare.VacationalCare Or
                        Row("TOC") = TypeOfCare.FamilyDayCare Or
                        Row("TOC") = TypeOfCare.LongDayCare Or
                        Row("TOC") = TypeOfCare.Nanny Or
                        Row("TOC") = TypeOfCare.OccasionalCare Or
                        Row("TOC") = TypeOfCare.PreSchoolCare Then
                        NewChild("ThursdayAM") = "True"
                        NewChild("ThursdayPM") = "True"
                    End If
                Case vbFriday
                    If Row("TOC") = TypeOfCare.BeforeSchoolCare Then
                        NewChild("FridayAM") = "True"
                    End If
                    If Row("TOC") = TypeOfCare.AfterSchoolCare Then
                        NewChild("FridayPM") = "True"
                    End If
                    If Row("TOC") = TypeOfCare.VacationalCare Or
                        Row("TOC") = TypeOfCare.FamilyDayCare Or
                        Row("TOC") = TypeOfCare.LongDayCare Or
                        Row("TOC") = TypeOfCare.Nanny Or
                        Row("TOC") = TypeOfCare.OccasionalCare Or
                        Row("TOC") = TypeOfCare.PreSchoolCare Then
                        NewChild("FridayAM") = "True"
                        NewChild("FridayPM") = "True"
                    End If

                Case Else

            End Select
        Next
        ' Writes the last pending child, if any row was read.
        If ChildID > 0 Then
            dtReportDataTable.Rows.Add(NewChild)
        End If

        'Need to add Blank Rows Here
        If chkPageBreak.Checked Then
            ' With no children this gives 12 blank rows, so the last school's padding is never
            ' zero here.
            intNoOfBlankCells = MaxPositions - (intPosition Mod MaxPositions)
        Else
            intNoOfBlankCells = 0
        End If

        While intNoOfBlankCells > 0
            NewChild = dtReportDataTable.NewRow
            NewChild("NameOfSchool") = previousSchoolname
            NewChild("MondayAM") = "True"
            NewChild("MondayPM") = "True"
            NewChild("TuesdayAM") = "True"
            NewChild("TuesdayPM") = "True"
            NewChild("WednesdayAM") = "True"
            NewChild("WednesdayPM") = "True"
            NewChild("ThursdayAM") = "True"
            NewChild("ThursdayPM") = "True"
            NewChild("FridayAM") = "True"
            NewChild("FridayPM") = "True"
            dtReportDataTable.Rows.Add(NewChild)
            intNoOfBlankCells -= 1
        End While

        If chkBlankPage.Checked Then
            intNoOfBlankCells = MaxPositions
            While intNoOfBlankCells > 0
                FoundChild = dtReportDataTable.NewRow
                FoundChild("NameOfSchool") = previousSchoolname
                FoundChild("MondayAM") = "True"
                FoundChild("TuesdayAM") = "True"
                FoundChild("WednesdayAM") = "True"
                FoundChild("ThursdayAM") = "True"
                FoundChild("FridayAM") = "True"

                FoundChild("MondayPM") = "True"
                FoundChild("TuesdayPM") = "True"
                FoundChild("WednesdayPM") = "True"
                FoundChild("ThursdayPM") = "True"
                FoundChild("FridayPM") = "True"
                dtReportDataTable.Rows.Add(FoundChild)
                intNoOfBlankCells -= 1
            End While
        End If

    End Sub
    ''' <summary>
    ''' The button caption doubles as the toggle state. "All" selects every school and switches the
    ''' caption to "Clear", and "Clear" deselects them all.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click

        If Me.butSelectAll.Text = "All" Then
            For i As Int32 = 0 To Me.lbClasses.Items.Count - 1
                Me.lbClasses.SetSelected(i, True)
            Next
            Me.butSelectAll.Text = "Clear"
        Else
            For i As Int32 = 0 To Me.lbClasses.Items.Count - 1
                Me.lbClasses.SetSelected(i, False)
            Next
            Me.butSelectAll.Text = "All"
        End If
    End Sub
    ''' <summary>
    ''' The blank page option is shown only while page breaks are on. Unticking page breaks also
    ''' unticks it, so the builders then add no blank page.
    ''' </summary>
    Private Sub chkPageBreak_CheckedChanged(sender As Object, e As EventArgs) Handles chkPageBreak.CheckedChanged

        Me.lblIncludeBlankPage.Visible = Me.chkPageBreak.Checked
        Me.chkBlankPage.Visible = Me.chkPageBreak.Checked
        If Not Me.chkPageBreak.Checked Then Me.chkBlankPage.Checked = False

    End Sub
    ''' <summary>
    ''' Choosing the check list hides and unticks the blank page option and shows the To week box.
    ''' It also relabels the first box as the start of a range, so Print requires both weeks.
    ''' </summary>
    Private Sub chkCheckListOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkCheckListOnly.CheckedChanged

        Me.chkBlankPage.Visible = Not Me.chkCheckListOnly.Checked
        Me.lblIncludeBlankPage.Visible = Not Me.chkCheckListOnly.Checked
        Me.chkBlankPage.Visible = Not Me.chkCheckListOnly.Checked
        Me.lblIncludeBlankPage.Visible = Not Me.chkCheckListOnly.Checked
        If Me.chkCheckListOnly.Checked Then Me.chkBlankPage.Checked = False
        Me.lblWeekNo2.Visible = Me.chkCheckListOnly.Checked
        Me.txtWeekNo2.Visible = Me.chkCheckListOnly.Checked
        Me.lblWeekNo1.Text = If(Me.chkCheckListOnly.Checked, "Week No From:", "Week No")


    End Sub
End Class
