Option Explicit On


Imports Janus.Windows.GridEX

Public Class frmExcursionsByChildCCS


    ''' <summary>
    ''' Set by LoadData from txtYearWeek and txtWeeks, then passed to the print options form as the
    ''' printed week range.
    ''' </summary>
    Dim FromYearWeek As String
    Dim ToYearWeek As String

    ''' <summary>
    ''' Set when a named child is picked in cmbChildren. LoadData does nothing while this is
    ''' Guid.Empty, and SaveBookings and AllocateBookings write bookings against it.
    ''' </summary>
    Dim SelectedChildGuid As Guid
    ''' <summary>
    ''' Looked up from the Children table for the selected child. It is written into each inserted
    ''' transaction and used when summarising the account.
    ''' </summary>
    Dim SelectedFamilyGuid As Guid
    ''' <summary>
    ''' Set to the session just picked in the grid's EntryGuid column.
    ''' </summary>
    Dim SelectedEntryGuid As Guid

    ''' <summary>
    ''' Holds the grid's source tables under fixed names: ExistingBookingsTable, SessionsTable and
    ''' ExcursionsTable. The grid dropdowns bind to these names, and SaveBookings and the cell
    ''' handler look them up by the same names.
    ''' </summary>
    Dim dsExcursions As New DataSet

    ''' <summary>
    ''' True from construction until Load has bound the child combo. While it is set,
    ''' cmbChildren_SelectedIndexChanged ignores the selection changes caused by data binding.
    ''' </summary>
    Private ExcursionsFormLoading As Boolean
    ''' <summary>
    ''' Rebuilds the account summary for each year week that SaveBookings touched.
    ''' </summary>
    Private mAccountGenerator As New AccountFeeGenerator


    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Set right after the designer code runs, so that no SelectedIndexChanged raised before or
        ' during Load can trigger LoadData.
        ExcursionsFormLoading = True

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Defaults the entry pickers to now, the start week to the centre's current year week and the
    ''' range to five weeks. The loading flag is cleared only after the child combo is bound.
    ''' </summary>
    Private Sub frmExcursionsByChildCCS_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        dtpTimeOfExcursion.Format = DateTimePickerFormat.Time
        dtpTimeOfExcursion.ShowUpDown = True
        ' Both pickers later supply the received-on date and time for booking and excursion forms
        ' entered through the grid.
        dtpTimeOfExcursion.Text = TimeOfDay

        dtpDateOfExcursion.Text = Date.Now.Date.ToShortDateString

        txtYearWeek.Text = clsCentreDetails.CentreYearWeek
        txtWeeks.Text = 5

        LoadChildCombo()
        ExcursionsFormLoading = False

    End Sub

    ''' <summary>
    ''' Fills cmbChildren with visible children sorted by surname then first name. A blank entry
    ''' sits at the top so that nothing is selected at first.
    ''' </summary>
    Private Sub LoadChildCombo()

        ' GetBool is used so the literal for True matches what the database connector expects.
        Dim sSql As String = "select Surname + ' ' + FirstName  as ChildsName, ChildrenGuid as ChildGuid from Children where Visible = " & gblDBConnector.GetBool(True) & " order by Surname,FirstName"
        Dim ChildrenTable As DataTable = gblDBConnector.GetDataTable(sSql)

        ChildrenTable.TableName = "Children"

        Dim drNewRow As DataRow = ChildrenTable.NewRow

        ' The blank entry has a DBNull guid and an empty name. The selection handler checks for
        ' empty text and skips the guid lookup when it sees it.
        drNewRow("ChildGuid") = DBNull.Value
        drNewRow("ChildsName") = ""
        ChildrenTable.Rows.InsertAt(drNewRow, 0)
        ' Accepting the row leaves it Unchanged, so the inserted blank looks like ordinary data to
        ' the binding.
        drNewRow.AcceptChanges()

        cmbChildren.DataSource = ChildrenTable
        cmbChildren.DisplayMember = "ChildsName"
        cmbChildren.ValueMember = "ChildGuid"

    End Sub

    ''' <summary>
    ''' Builds the session dropdown from visible sessions whose classification is of ClassType. Each
    ''' session is labelled as class code, then " - ", then session name. It adds a table named
    ''' SessionsTable to dsExcursions, so no table of that name may already be present.
    ''' </summary>
    Private Sub LoadSessionsCombo()

        Dim sSql = "Select Sessions.Name as SessName,Classifications.Code as ClassName, Hours, Start,Finish,Cost, Sessions.SessionsGuid, Classifications.TypeOfCare " _
         & "from Sessions,Classifications  where Classifications.ClassificationsGUID = Sessions.ClassGUID and Classifications.TypeID = " & TypeOfClassification.ClassType & " and Sessions.Visible = -1 " _
         & "Order By Classifications.Name, Sessions.Name "


        Dim SessionsTable As DataTable

        SessionsTable = gblDBConnector.GetDataTable(sSql)
        SessionsTable.TableName = "SessionsTable"
        ' SessionName is computed here, not read from the database. For example, code "BSC" and
        ' session "AM" give "BSC - AM".
        SessionsTable.Columns.Add("SessionName", GetType(String))

        For Each row As DataRow In SessionsTable.Rows
            row("SessionName") = row("ClassName") & " - " & row("SessName")
        Next

        SessionsTable.AcceptChanges()

        dsExcursions.Tables.Add(SessionsTable)

        ' The dropdown binds by DataSet and table name, so the table must be added to dsExcursions
        ' before this call.
        gridexBookings.DropDowns("DropDownSessions").SetDataBinding(dsExcursions, SessionsTable.TableName)
        gridexBookings.DropDowns("DropDownSessions").AutoSizeColumns()

    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the selected child and week range. It reads fee transactions, builds
    ''' session and excursion lookup tables, then merges them into one table. That table holds a row
    ''' for every weekday in the range, plus every existing booking with its queue status. It
    ''' returns without changes when no child is selected or the year week is invalid.
    ''' </summary>
    Private Sub LoadData()

        If Not SelectedChildGuid = Guid.Empty Then

            Dim mFormatCondition As Janus.Windows.GridEX.GridEXFormatCondition
            ' Rows whose Uploaded column is True are shown in yellow. Delete refuses to remove
            ' those same rows.
            mFormatCondition = New GridEXFormatCondition(gridexBookings.RootTable.Columns("Uploaded"), ConditionOperator.Equal, True)
            mFormatCondition.FormatStyle.BackColor = Color.Yellow
            gridexBookings.RootTable.FormatConditions.Add(mFormatCondition)

            Dim sSQl As String = ""

            If clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
                ' The week count is inclusive, so one is subtracted before adding. For example,
                ' txtWeeks 5 gives NumberOfWeeks 4, and ToYearWeek is AddToYearWeek(FromYearWeek,
                ' 4). The SQL BETWEEN includes both end weeks. NumCheck converts the text box
                ' value to a number.
                Dim NumberOfWeeks As Integer = NumCheck(txtWeeks.Text) - 1
                FromYearWeek = txtYearWeek.Text
                ToYearWeek = clsYearWeekDates.AddToYearWeek(FromYearWeek, NumberOfWeeks)

                ' Only fee entries for the child are read. They are ordered by TransDate because
                ' the merge loop below walks the rows in date order.
                sSQl = " Select * From AccountTransactions " _
                    & " Where ChildGuid = '" & SelectedChildGuid.ToString _
                    & "' And YearWeek Between  '" & FromYearWeek & "'  and '" & ToYearWeek _
                    & "' And EntryType = " & EntryTypes.Fees _
                    & " Order By TransDate "

                ' Clearing removes every table from the last load, so the fixed table names can be
                ' added again without clashing.
                dsExcursions.Tables.Clear()

                Dim BookingTable As DataTable

                'Grab Existing Bookings
                BookingTable = gblDBConnector.GetDataTable(sSQl)

                BookingTable.TableName = "ExistingBookingsTable"
                dsExcursions.Tables.Add(BookingTable)

                ' These columns exist only for display and editing in the grid. They are filled
                ' per row below, and the received-on pairs are recombined into a single timestamp
                ' when saving.
                dsExcursions.Tables("ExistingBookingsTable").Columns.Add("DayOfWeek", GetType(String))

                dsExcursions.Tables("ExistingBookingsTable").Columns.Add("RowStatus", GetType(String))
                dsExcursions.Tables("ExistingBookingsTable").Columns.Add("BookingFormReceivedOnDate", GetType(Date))
                dsExcursions.Tables("ExistingBookingsTable").Columns.Add("BookingFormReceivedOnTime", GetType(Date))
                dsExcursions.Tables("ExistingBookingsTable").Columns.Add("ExcursionFormReceivedOnDate", GetType(Date))
                dsExcursions.Tables("ExistingBookingsTable").Columns.Add("ExcursionFormReceivedOnTime", GetType(Date))
                dsExcursions.Tables("ExistingBookingsTable").Columns.Add("BookingAllocationDisplay", GetType(String))
                dsExcursions.Tables("ExistingBookingsTable").Columns.Add("BookingStatus", GetType(String))
                dsExcursions.Tables("ExistingBookingsTable").Columns.Add("ExcursionAllocationDisplay", GetType(String))
                dsExcursions.Tables("ExistingBookingsTable").Columns.Add("ExcursionStatus", GetType(String))

                'Grab Classifications for Sessions
                Dim sSqlSessions As String = " Select Sessions.SessionsGuid as SessionGuid, Sessions.Name as SessName,Classifications.Code as ClassName, Classifications.TypeOfCare, " _
                      & " Hours, Start, Finish, Cost " _
                      & " From Sessions, Classifications  " _
                      & " Where Classifications.ClassificationsGuid = Sessions.ClassGuid and Classifications.TypeID = " & TypeOfClassification.ClassType & " and Sessions.Visible = -1 " _
                      & " Order By Classifications.Name, Sessions.Name "

                ' This query matches the one in LoadSessionsCombo except for the SessionGuid
                ' alias. The cell handler looks sessions up by SessionGuid.
                Dim SessionsTable As DataTable = gblDBConnector.GetDataTable(sSqlSessions)

                SessionsTable.TableName = "SessionsTable"
                dsExcursions.Tables.Add(SessionsTable)
                dsExcursions.Tables("SessionsTable").Columns.Add("SessionName", GetType(String))
                For Each row As DataRow In dsExcursions.Tables("SessionsTable").Rows
                    row("SessionName") = row("ClassName") & " - " & row("SessName")
                    ' Sessions with "ISS" in their name are removed from the dropdown. Delete only
                    ' marks the rows while the loop runs, and AcceptChanges below removes them.
                    If row("SessName").ToString.Contains("ISS") Then
                        row.Delete()
                    End If
                Next
                dsExcursions.Tables("SessionsTable").AcceptChanges()

                gridexBookings.DropDowns("DropDownSessions").SetDataBinding(dsExcursions, "SessionsTable")
                gridexBookings.DropDowns("DropDownSessions").AutoSizeColumns()


                'Grab Excursions Offered
                Dim sSqlExcursions As String = " Select ClassificationsGuid as ExcursionGuid, Name as ExcursionName, SubsidyValue as Cost, CCSEligible " _
                      & "  From Classifications   Where TypeID = " & TypeOfClassification.ExcursionType & " Order By Name "
                ' SubsidyValue is exposed as Cost and fills ExcursionCost when an excursion is
                ' picked. CCSEligible is read back in SaveBookings to set EligibleForFeeRelief.
                Dim ExcursionsTable As DataTable = gblDBConnector.GetDataTable(sSqlExcursions)

                ExcursionsTable.TableName = "ExcursionsTable"
                dsExcursions.Tables.Add(ExcursionsTable)

                gridexBookings.DropDowns("DropDownExcursions").SetDataBinding(dsExcursions, "ExcursionsTable")
                gridexBookings.DropDowns("DropDownExcursions").AutoSizeColumns()

                'Build Results DataTable, and SessionDate for matching source data 
                Dim ResultsDataTable = dsExcursions.Tables("ExistingBookingsTable").Clone
                ' SessionDate is the cursor for the filler rows. It starts at the Monday of the
                ' first week and only moves forward.
                Dim SessionDate = GetMondayDateFromYW(FromYearWeek)
                ' This is the Friday of the last week in the range. With 5 weeks, NumberOfWeeks is
                ' 4, so the date is Monday plus 4*7+4 = 32 days.
                Dim FriDate = DateAdd(DateInterval.Day, (NumberOfWeeks * 7) + 4, SessionDate)

                Dim AddRow As Boolean = False
                ' If no booking falls on that last Friday, a placeholder New row for it is added
                ' to the end of the bookings. The merge loop then generates filler days right up
                ' to the end of the range.
                If dsExcursions.Tables("ExistingBookingsTable").Rows.Count = 0 Then
                    AddRow = True
                Else
                    If dsExcursions.Tables("ExistingBookingsTable").Select("TransDate = " & SqlDate(FriDate)).Count = 0 Then
                        AddRow = True
                    End If
                End If
                If AddRow Then
                    AddRow = True

                    ' The placeholder is added to ExistingBookingsTable and not to the results, so
                    ' it passes through the same merge loop as real bookings.
                    Dim NewRow As DataRow = dsExcursions.Tables("ExistingBookingsTable").NewRow
                    NewRow("TransDate") = FriDate
                    NewRow("YearWeek") = clsYearWeekDates.getYearWeekNumber(FriDate, 0)
                    NewRow("DayOfWeek") = Format(FriDate, "ddd")
                    NewRow("ChildGuid") = SelectedChildGuid.ToString
                    NewRow("FamilyGuid") = SelectedFamilyGuid.ToString
                    NewRow("RowStatus") = "New"
                    dsExcursions.Tables("ExistingBookingsTable").Rows.Add(NewRow)
                End If
                ' The loop merges in date order. Before each booking it adds a blank New row for
                ' each weekday strictly before that booking's date, then imports the booking
                ' itself. Suppose bookings fall on Mon and Thu of the first week. Mon adds no
                ' filler and moves the cursor to Tue. Thu adds fillers for Tue and Wed. The Friday
                ' placeholder then follows.
                For Each row As DataRow In dsExcursions.Tables("ExistingBookingsTable").Rows

                    While DateCheck(row("TransDate")) > SessionDate
                        ' Saturdays and Sundays get no filler row. A booking dated on a weekend is
                        ' still imported by the loop.
                        If Not (SessionDate.DayOfWeek = DayOfWeek.Saturday Or
                                            SessionDate.DayOfWeek = DayOfWeek.Sunday) Then

                            ' build the session
                            Dim BuildRow = ResultsDataTable.NewRow
                            BuildRow("TransDate") = SessionDate
                            BuildRow("YearWeek") = clsYearWeekDates.getYearWeekNumber(SessionDate, 0)
                            BuildRow("DayOfWeek") = Format(SessionDate, "ddd")
                            BuildRow("ChildGuid") = SelectedChildGuid.ToString
                            BuildRow("FamilyGuid") = SelectedFamilyGuid.ToString
                            BuildRow("RowStatus") = "New"
                            ResultsDataTable.Rows.Add(BuildRow)

                        End If
                        ' The cursor advances one day whether or not a row was added, so it steps
                        ' past weekends.
                        SessionDate = DateAdd(DateInterval.Day, 1, SessionDate)
                    End While

                    row("DayOfWeek") = Format(row("TransDate"), "ddd")

                    ' Only rows read from the database are decorated here. The Friday placeholder
                    ' keeps RowStatus New and gets no status columns.
                    If Not dbNullCheck(row("RowStatus")) = "New" Then

                        ' The cursor jumps to the booking's own date. A second booking on the same
                        ' day then falls before the advanced cursor and gets no duplicate filler.
                        SessionDate = DateCheck(row("TransDate"))

                        row("RowStatus") = "Existing"

                        ' The stored received-on timestamp is split into separate date and time
                        ' cells for editing. SaveBookings joins them again.
                        row("BookingFormReceivedOnDate") = Format(DateCheck(row("BookingFormReceivedOn")), "dd/MM/yyyy")
                        row("BookingFormReceivedOnTime") = Format(DateCheck(row("BookingFormReceivedOn")), "hh:mm:ss tt")

                        Dim BStatus As String

                        BStatus = ""
                        ' The position in the queue, compared with capacity, gives the status. For
                        ' example, allocation 21 against a maximum of 20 is Waiting, and 20 of 20
                        ' is Booked. Both numbers are written by AllocateBookings.
                        If NumCheck(row("BookingAllocation")) <= NumCheck(row("BookingAllocationMax")) Then
                            BStatus = "Booked"
                        Else
                            BStatus = "Waiting"
                        End If

                        ' Str puts a leading space before positive numbers, so 3 of 20 shows as "
                        ' 3/ 20".
                        row("BookingAllocationDisplay") = Str(NumCheck(row("BookingAllocation"))) & "/" & Str(NumCheck(row("BookingAllocationMax")))
                        row("BookingStatus") = BStatus


                        ' Excursion date, time and status are filled only when the booking has an
                        ' excursion attached.
                        If Not GuidCheck(row("ExcursionGuid")) = Guid.Empty Then


                            row("ExcursionFormReceivedOnDate") =
                                Format(DateCheck(row("ExcursionFormReceivedOn")), "dd/MM/yyyy")
                            row("ExcursionFormReceivedOnTime") =
                                Format(DateCheck(row("ExcursionFormReceivedOn")), "HH:mm:ss tt")

                            Dim EStatus As String

                            EStatus = ""
                            If NumCheck(row("ExcursionAllocation")) <= NumCheck(row("ExcursionAllocationMax")) Then
                                EStatus = "Booked"
                            Else
                                EStatus = "Waiting"
                            End If

                            row("ExcursionAllocationDisplay") =
                                Str(NumCheck(row("ExcursionAllocation"))) & "/" &
                                Str(NumCheck(row("ExcursionAllocationMax")))
                            row("ExcursionStatus") = EStatus

                        End If
                    End If
                    ' ImportRow copies the values and row state into the results table, which has
                    ' the same schema because it was cloned above.
                    ResultsDataTable.ImportRow(row)

                    ' After a booking, the cursor moves to the next day so the following booking
                    ' only gets fillers after it.
                    SessionDate = DateAdd(DateInterval.Day, 1, SessionDate)

                Next

                ' The grid is bound to the merged table. Edits therefore land in ResultsDataTable
                ' and not in ExistingBookingsTable.
                gridexBookings.DataSource = ResultsDataTable

            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the date six days after the week's Monday next to the year week box, or blanks it
    ''' while the text is not a valid year week.
    ''' </summary>
    Private Sub txtYearWeek_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeek.TextChanged

        If Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            lblYearWeek.Text = ""
        Else
            ' DateCheck wraps the Monday lookup before six days are added.
            lblYearWeek.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek.Text)))
        End If

    End Sub

    ''' <summary>
    ''' Only warns. Focus still leaves the box, and LoadData simply does nothing until the week is
    ''' valid.
    ''' </summary>
    Private Sub txtYearWeek_Leave(sender As Object, e As EventArgs) Handles txtYearWeek.Leave

        If Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
        End If

    End Sub

    Private Sub butRefresh_Click(sender As Object, e As EventArgs) Handles butRefresh.Click

        LoadData()

    End Sub

    ''' <summary>
    ''' Reloads the grid whenever the child changes after the form has finished loading.
    ''' </summary>
    Private Sub cmbChildren_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbChildren.SelectedIndexChanged

        If Not ExcursionsFormLoading Then

            ' Picking the blank entry leaves the previously selected guids in place, so LoadData
            ' below redisplays the last chosen child.
            If cmbChildren.Text > "" Then
                SelectedChildGuid = GuidCheck(cmbChildren.SelectedItem("ChildGuid"))
                ' The family guid is read from the database instead of the combo, because the
                ' combo only carries name and child guid.
                SelectedFamilyGuid = GuidCheck(gblDBConnector.GetSQLValue("Select FamilyGuid From Children Where ChildrenGuid = '" & SelectedChildGuid.ToString & "'"))
            End If

            LoadData()
        End If

    End Sub

    ''' <summary>
    ''' Writes pending grid edits, reallocates queue positions and reloads the grid.
    ''' </summary>
    Private Sub butSaveSessions_Click(sender As Object, e As EventArgs) Handles butSaveSessions.Click
        SaveBookings()
    End Sub

    ''' <summary>
    ''' Saves every grid row marked New-Update or Existing-Update. It then recalculates fee relief
    ''' and the account summary once per affected year week, renumbers the booking and excursion
    ''' queues, and reloads. Rows marked New or Existing are skipped.
    ''' </summary>
    Private Sub SaveBookings()
        ' When Adding a new row the entrydate field must be entered.  IF the value is blank, the form 
        ' time and excursion form time will get nulls from add new row

        Dim sSQl As String = ""
        Dim BookingGuid As Guid
        Dim EntryGuid As Guid
        Dim ExcursionGuid As Guid
        Dim BookingFormTime As Date
        Dim ExcursionFormTime As Date

        Dim EntryDate As Date

        ' Formatting to a string and assigning it back to a Date strips the time part. The string
        ' is parsed using the current culture.
        EntryDate = Format(dtpDateOfExcursion.Value, "dd/MM/yyyy")
        Dim EntryTime As Date = Format(dtpTimeOfExcursion.Value, "hh:mm:ss tt")

        ' This is the fallback received-on timestamp, taken from the two pickers. It is used when
        ' an updated row has no booking form date.
        Dim EntryDateTime As Date = Format(EntryDate, "dd/MM/yyyy") & " " & Format(EntryTime, "hh:mm:ss tt")

        ' Holds each year week that had a row saved, once only. Fee relief and account totals are
        ' recalculated per week below.
        Dim ListOfAllocations As New List(Of String)

        ' An exception stops the loop at the failing row. Rows already written stay written, and
        ' AllocateBookings and LoadData below still run.
        Try

            For Each Row As GridEXRow In gridexBookings.GetRows()

                ExcursionGuid = GuidCheck(Row.Cells("ExcursionGuid").Value)
                ' Looks up the excursion's CCSEligible flag. When no excursion row matches,
                ' FirstOrDefault yields False, so the booking is saved as not eligible for fee
                ' relief.
                Dim CCSEligible As Boolean = (dsExcursions.Tables("ExcursionsTable").Select(String.Format("ExcursionGuid = '{0}'", ExcursionGuid)).Select(Function(ExcursionRow) BoolCheck(ExcursionRow("CCSEligible"))).FirstOrDefault)


                ' New-Update rows are filler rows that received a session in the grid. They are
                ' inserted only if a session guid is actually present.
                If Row.Cells("RowStatus").Value = "New-Update" Then

                    BookingFormTime = Row.Cells("BookingDate").Value

                    EntryGuid = GuidCheck(Row.Cells("EntryGuid").Value)
                    If Not EntryGuid = Guid.Empty Then

                        ' Create the Parameters for the SQL Insert
                        sSQl = "Insert into AccountTransactions ({0}) values({1})"
                        ' The statement is built one column at a time through MakeSql. The fourth
                        ' argument is False in this insert form and True in the update form below.
                        ' The fifth argument is True only for the first column.
                        MakeSql(sSQl, "ModifiedOn", "'" & Today.ToString & "'", False, True)
                        MakeSql(sSQl, "ModifiedBy", SqlText(clsCentreDetails.KMLoginFullName), False, False)
                        MakeSql(sSQl, "ChildGuid", "'" & SelectedChildGuid.ToString & "'", False, False)
                        MakeSql(sSQl, "AccountTransactionsGUID", "'" & Guid.NewGuid.ToString & "'", False, False)
                        MakeSql(sSQl, "FamilyGuid", "'" & SelectedFamilyGuid.ToString & "'", False, False)
                        MakeSql(sSQl, "YearWeek", SqlText(Row.Cells("YearWeek").Value), False, False)
                        MakeSql(sSQl, "TransDate", "'" & BookingFormTime.ToString("yyyy\/MM\/dd HH:mm tt") & "'", False, False)
                        MakeSql(sSQl, "EntryGuid", "'" & EntryGuid.ToString & "'", False, False)
                        MakeSql(sSQl, "EntryType", EntryTypes.Fees, False, False)
                        MakeSql(sSQl, "Amount", Row.Cells("Amount").Value, False, False)
                        MakeSql(sSQl, "SessionTimeIN", SqlText(Row.Cells("SessionTimeIN").Value), False, False)
                        MakeSql(sSQl, "SessionTimeOut", SqlText(Row.Cells("SessionTimeOut").Value), False, False)
                        MakeSql(sSQl, "SessionHours", Row.Cells("SessionHours").Value, False, False)
                        MakeSql(sSQl, "EligibleForFeeRelief", CCSEligible, False, False)
                        MakeSql(sSQl, "TypeOfCare", clsCentreDetails.CentreType, False, False)
                        MakeSql(sSQl, "SessionType", "'Hrs'", False, False)
                        MakeSql(sSQl, "SessionName", SqlText(Row.Cells("SessionName").Value), False, False)
                        MakeSql(sSQl, "FeeGenerated", False, False, False)

                        ' The received-on timestamp is rebuilt from the edited date and time cells
                        ' and replaces the value used for TransDate above.
                        BookingFormTime = Format(Row.Cells("BookingFormReceivedOnDate").Value, "dd/MM/yyyy") & " " & Format(Row.Cells("BookingFormReceivedOnTime").Value, "HH: mm: ss tt")

                        MakeSql(sSQl, "BookingFormReceivedOn", "'" & BookingFormTime.ToString("yyyy\/MM\/dd HH:mm:ss tt") & "'", False, False)

                        ' With an excursion, the description is the excursion name. Without one,
                        ' it is the session name.
                        If Not ExcursionGuid = Guid.Empty Then
                            MakeSql(sSQl, "ExcursionGuid", "'" & ExcursionGuid.ToString & "'", False, False)
                            MakeSql(sSQl, "ExcursionCost", DecCheck(Row.Cells("ExcursionCost").Value), False, False)
                            ExcursionFormTime = Format(Row.Cells("ExcursionFormReceivedOnDate").Value, "dd/MM/yyyy") & " " & Format(Row.Cells("ExcursionFormReceivedOnTime").Value, "HH: mm: ss tt")
                            MakeSql(sSQl, "ExcursionFormReceivedOn", "'" & ExcursionFormTime.ToString("yyyy\/MM\/dd HH:mm:ss tt") & "'", False, False)
                            MakeSql(sSQl, "Description", SqlText(Row.Cells("ExcursionName").Value), False, False)
                        Else
                            MakeSql(sSQl, "Description", SqlText(Row.Cells("SessionName").Value), False, False)
                        End If

                        ' CleanSql is applied to the finished statement before it is executed.
                        CleanSql(sSQl)
                        gblDBConnector.ExecuteNonQuery(sSQl)

                    End If
                End If


                ' Existing-Update rows are updated in place by their AccountTransactionsGuid.
                If Row.Cells("RowStatus").Value = "Existing-Update" Then

                    BookingGuid = GuidCheck(Row.Cells("AccountTransactionsGuid").Value)
                    EntryGuid = GuidCheck(Row.Cells("EntryGuid").Value)

                    ' An empty booking form date falls back to the picker timestamp built at the
                    ' start.
                    If DateCheck(Row.Cells("BookingFormReceivedOnDate").Value) = DateTime.MinValue Then
                        BookingFormTime = EntryDateTime
                    Else
                        BookingFormTime = Format(Row.Cells("BookingFormReceivedOnDate").Value, "dd/MM/yyyy") & " " & Format(Row.Cells("BookingFormReceivedOnTime").Value, "HH: mm: ss tt")
                    End If

                    '  Excursion Date/Time 
                    If DateCheck(Row.Cells("ExcursionFormReceivedOnDate").Value) = DateTime.MinValue Then
                        ' An empty excursion form date falls back to the pickers in the same way.
                        Dim EDate As Date = Format(dtpDateOfExcursion.Value, "dd/MM/yyyy")
                        EntryTime = Format(dtpTimeOfExcursion.Value, "HH:mm:ss tt")
                        ExcursionFormTime = Format(EDate, "dd/MM/yyyy") & " " & Format(EntryTime, "HH: mm: ss tt")
                    Else
                        ExcursionFormTime = Format(Row.Cells("ExcursionFormReceivedOnDate").Value, "dd/MM/yyyy") & " " & Format(Row.Cells("ExcursionFormReceivedOnTime").Value, "HH: mm: ss tt")
                    End If

                    ' Create the Parameters for the SQL Update
                    sSQl = "Update AccountTransactions Set {0} " _
                        & " Where AccountTransactionsGuid = '" & BookingGuid.ToString & "'"
                    ' Same MakeSql pattern as the insert, with the fourth argument True.
                    ' ChildGuid, FamilyGuid, YearWeek and TransDate are not changed by an update.
                    MakeSql(sSQl, "ModifiedOn", "'" & Today.ToString & "'", True, True)
                    MakeSql(sSQl, "ModifiedBy", SqlText(clsCentreDetails.KMLoginFullName), True, False)
                    MakeSql(sSQl, "EntryGuid", "'" & EntryGuid.ToString & "'", True, False)
                    MakeSql(sSQl, "EntryType", EntryTypes.Fees, True, False)
                    MakeSql(sSQl, "Amount", Row.Cells("Amount").Value, True, False)
                    MakeSql(sSQl, "SessionTimeIN", SqlText(Row.Cells("SessionTimeIN").Value), True, False)
                    MakeSql(sSQl, "SessionTimeOut", SqlText(Row.Cells("SessionTimeOut").Value), True, False)
                    MakeSql(sSQl, "SessionHours", Row.Cells("SessionHours").Value, True, False)
                    MakeSql(sSQl, "SessionName", SqlText(Row.Cells("SessionName").Value), True, False)
                    MakeSql(sSQl, "BookingFormReceivedOn", "'" & BookingFormTime.ToString("yyyy\/MM\/dd HH:mm:ss tt") & "'", True, False)
                    MakeSql(sSQl, "EligibleForFeeRelief", CCSEligible, True, False)
                    ' Description is rewritten here only when the row has no excursion, so an
                    ' excursion booking keeps its stored description.
                    If Not ExcursionGuid = Guid.Empty Then
                        MakeSql(sSQl, "ExcursionGuid", "'" & ExcursionGuid.ToString & "'", True, False)
                        MakeSql(sSQl, "ExcursionCost", DecCheck(Row.Cells("ExcursionCost").Value), True, False)
                        MakeSql(sSQl, "ExcursionFormReceivedOn", "'" & ExcursionFormTime.ToString("yyyy\/MM\/dd HH:mm:ss tt") & "'", True, False)
                    Else
                        MakeSql(sSQl, "Description", SqlText(Row.Cells("SessionName").Value), True, False)
                    End If
                    CleanSql(sSQl)
                    gblDBConnector.ExecuteNonQuery(sSQl)

                End If

                ' Once written, a row is set back to Existing so it cannot be saved twice, and its
                ' year week is queued for recalculation.
                If Row.Cells("RowStatus").Value = "New-Update" Then
                    Row.BeginEdit()
                    Row.Cells("RowStatus").Value = "Existing"
                    Row.EndEdit()
                    If Not ListOfAllocations.Contains(Row.Cells("YearWeek").Value.ToString) Then
                        ListOfAllocations.Add(Row.Cells("YearWeek").Value.ToString)
                    End If
                End If


                If Row.Cells("RowStatus").Value = "Existing-Update" Then
                    Row.BeginEdit()
                    Row.Cells("RowStatus").Value = "Existing"
                    Row.EndEdit()
                    If Not ListOfAllocations.Contains(Row.Cells("YearWeek").Value.ToString) Then
                        ListOfAllocations.Add(Row.Cells("YearWeek").Value.ToString)
                    End If
                End If

                ' Lets the form repaint and handle input between rows during a long save.
                Application.DoEvents()

            Next

            ' Fee relief is recalculated before the account summary for each week, once per
            ' distinct year week saved.
            For Each Item As String In ListOfAllocations
                clsCCSCalculator.CalculateFeeRelief(SelectedChildGuid.ToString, Item)
                mAccountGenerator.SummariseAccount(SelectedChildGuid.ToString, SelectedFamilyGuid.ToString, Item)
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Reallocation runs after the writes so the new rows are included in the queue numbering.
        ' LoadData then shows the resulting positions.
        AllocateBookings()
        LoadData()

    End Sub

    ''' <summary>
    ''' Renumbers the waiting queues for each date shown in the grid. For session bookings, every
    ''' fee booking on that date in any session of the same classification is numbered 1, 2, 3 and
    ''' so on, in order of BookingFormReceivedOn. For excursions, the bookings are numbered in order
    ''' of ExcursionFormReceivedOn. The classification's Maximum is stored next to each number as
    ''' the capacity.
    ''' </summary>
    Private Sub AllocateBookings()

        Dim ClassGuid As Guid
        Dim ExcursionGuid As Guid
        Dim BookingDate As Date

        Dim SessionSQL As String = ""

        Dim MaxPlaces As Integer = 0
        Dim FirstInLine As Integer = 0

        Dim Allocation As Integer = 1
        Dim Update As Integer = 1


        ' Works row by row. Rows on the same date repeat the same numbering, which gives the same
        ' result each time.
        For Each Row As GridEXRow In gridexBookings.GetRows()

            'get guids
            SessionSQL = ""
            ' As used here, ExcursionGuid holds the row's session, taken from EntryGuid, and
            ' ClassGuid holds the row's excursion.
            ExcursionGuid = (GuidCheck(Row.Cells("EntryGuid").Value))
            ClassGuid = (GuidCheck(Row.Cells("ExcursionGuid").Value))

            ' Allocate attendance bookings
            If Not ExcursionGuid = Guid.Empty Then

                SessionSQL = ""

                ' The session's classification decides which bookings share one queue: all
                ' sessions of that class are counted together.
                Dim SessionClass As Guid = GuidCheck(gblDBConnector.GetSQLValue("Select ClassGuid From Sessions Where SessionsGuid = '" & ExcursionGuid.ToString & "'"))

                Dim SessionTable = gblDBConnector.GetDataTable("Select SessionsGuid From Sessions Where ClassGuid = '" & SessionClass.ToString & "'")

                For Each SessionsRow As DataRow In SessionTable.Rows
                    SessionSQL = SessionSQL & "'" & SessionsRow("SessionsGuid").ToString & "',"
                Next

                ' Becomes a filter such as " and EntryGuid in ('a','b')". It is reused by the
                ' excursion query below and reset to empty for each row.
                SessionSQL = " and EntryGuid in (" & SessionSQL.TrimEnd(",") & ")"

                ' When the class has no sessions the IN list would be empty, so the literal 0 is
                ' put in its place.
                If SessionSQL = " and EntryGuid in ()" Then
                    SessionSQL = " and EntryGuid in (0)"
                End If


                ' The query below compares TransDate with this date as a #MM/dd/yyyy# literal.
                BookingDate = DateCheck(Row.Cells("BookingDate").Value)
                Using mConnection As New OleDb.OleDbConnection(gblConnectionString)
                    mConnection.Open()
                    ' The ID column is selected so the command builder can produce an update
                    ' command. The rows are ordered by received time, because that order is the
                    ' queue order.
                    Using mAdapter As New OleDb.OleDbDataAdapter(" Select ID, AccountTransactionsGuid, BookingAllocation,BookingAllocationMax" _
                       & " From AccountTransactions " _
                       & " Where EntryType = " & EntryTypes.Fees & SessionSQL & " And " _
                       & "  TransDate =  #" & BookingDate.ToString("MM\/dd\/yyyy") & "#" _
                       & " Order By BookingFormReceivedOn ", mConnection)

                        ' OleDbCommandBuilder builds the UPDATE used by mAdapter.Update from this
                        ' select.
                        Using mCmdBuilder As New OleDb.OleDbCommandBuilder(mAdapter)
                            Using mDataSet As New DataSet("tblBookings")
                                Try
                                    ' A failed fill is ignored, and the numbering below then works
                                    ' on whatever was loaded.
                                    mAdapter.Fill(mDataSet, "tblBookings")
                                Catch ex As Exception
                                End Try

                                ' Max Attendances

                                MaxPlaces = gblDBConnector.GetSQLValue(" Select Classifications.Maximum, Sessions.SessionsGuid " _
                            & " From Classifications INNER Join Sessions On Classifications.ClassificationsGuid = Sessions.ClassGuid " _
                            & " Where Sessions.SessionsGuid = '" & ExcursionGuid.ToString & "'")

                                ' For example, three bookings received at 9:00, 9:05 and 9:10
                                ' against a maximum of 2 get 1, 2 and 3. LoadData then shows the
                                ' third as Waiting.
                                Allocation = 1
                                For Each mRow As DataRow In mDataSet.Tables("tblBookings").Rows
                                    mRow.BeginEdit()
                                    mRow("BookingAllocation") = Allocation
                                    mRow("BookingAllocationMax") = MaxPlaces
                                    Allocation = Allocation + 1
                                    mRow.EndEdit()
                                Next

                                ' Writes the numbering of every row in the queue back through the
                                ' generated update command.
                                mAdapter.Update(mDataSet.Tables("tblBookings"))
                            End Using
                        End Using
                    End Using
                End Using

            End If


            ' Allocate Excursion Bookings
            If Not ClassGuid = Guid.Empty Then

                ' The excursion queue is limited to the same date and excursion. When the row also
                ' has a session, the same-class session filter still applies. When it has none,
                ' SessionSQL is empty here, so every session is included.
                BookingDate = DateCheck(Row.Cells("BookingDate").Value)
                Using mConnection As New OleDb.OleDbConnection(gblConnectionString)
                    mConnection.Open()
                    ' The queue is ordered by ExcursionFormReceivedOn, so the excursion order can
                    ' differ from the session booking order.
                    Using mAdapter As New OleDb.OleDbDataAdapter(" Select ID, ExcursionAllocation, ExcursionAllocationMax " _
                       & " From AccountTransactions " _
                       & " Where EntryType = " & EntryTypes.Fees & SessionSQL & " And " _
                       & "  TransDate =  #" & BookingDate.ToString("MM\/dd\/yyyy") & "# And ExcursionGuid = '" & ClassGuid.ToString & "'" _
                       & " Order By ExcursionFormReceivedOn ", mConnection)

                        Using mCmdBuilder As New OleDb.OleDbCommandBuilder(mAdapter)
                            Using mDataSet As New DataSet("tblBookings")
                                Try
                                    mAdapter.Fill(mDataSet, "tblBookings")
                                Catch ex As Exception
                                End Try

                                ' Max Attendances
                                MaxPlaces = NumCheck(gblDBConnector.GetSQLValue(" Select Classifications.Maximum" _
                            & " From Classifications Where Classifications.ClassificationsGuid = '" & ClassGuid.ToString & "'"))

                                ' Same numbering as above. Capacity comes from the excursion
                                ' classification's Maximum.
                                Update = 1
                                For Each mRow As DataRow In mDataSet.Tables("tblBookings").Rows
                                    mRow.BeginEdit()
                                    mRow("ExcursionAllocation") = Update
                                    mRow("ExcursionAllocationMax") = MaxPlaces
                                    mRow.EndEdit()
                                    Update = Update + 1
                                Next
                                ' Writes the excursion positions back through the command
                                ' builder's update.
                                mAdapter.Update(mDataSet.Tables("tblBookings"))
                            End Using
                        End Using
                    End Using
                End Using

            End If


        Next

    End Sub

    ''' <summary>
    ''' Reacts to edits in three grid columns by filling related cells and marking the row for
    ''' SaveBookings. GetValue and SetValue work on the grid's current row.
    ''' </summary>
    Private Sub gridexBookings_CellValueChanged(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles gridexBookings.CellValueChanged

        Try
            Dim LoginName As String = clsCentreDetails.KMLoginFullName
            ' Choosing a session copies its times, hours, cost, name and type of care into the
            ' row. It stamps the booking form as received at the picker date and time.
            If e.Column.Key = "EntryGuid" Then ' Restriction to an ordinary column

                Dim Row = gridexBookings.GetRow
                ' find the row 
                Dim SelectedSession As String = gridexBookings.GetValue(e.Column)
                Dim selectedRow As DataRow()
                ' The lookup uses SessionsTable, built in LoadData with the SessionGuid alias and
                ' with ISS sessions removed.
                selectedRow = dsExcursions.Tables("SessionsTable").Select("SessionGuid  ='" & SelectedSession & "'")

                If selectedRow.Length > 0 Then
                    Dim DRow As DataRow = selectedRow(0)
                    gridexBookings.SetValue(gridexBookings.RootTable.Columns("SessionTimeIN"), DRow("Start"))
                    gridexBookings.SetValue(gridexBookings.RootTable.Columns("SessionTimeOut"), DRow("Finish"))
                    gridexBookings.SetValue(gridexBookings.RootTable.Columns("SessionHours"), DRow("Hours"))
                    gridexBookings.SetValue(gridexBookings.RootTable.Columns("Amount"), DRow("Cost"))
                    gridexBookings.SetValue(gridexBookings.RootTable.Columns("SessionName"), DRow("SessionName"))
                    gridexBookings.SetValue(gridexBookings.RootTable.Columns("TypeOfCare"), DRow("TypeOfCare"))

                    ' The ISS warning and the SessionType of Hrs apply only when the underlying
                    ' row had no EntryGuid, that is, when a session is first given to an empty
                    ' row.
                    If Not Row.DataRow Is Nothing Then
                        If TypeOf Row.DataRow Is DataRowView Then
                            If IsDBNull(CType(Row.DataRow, DataRowView)("EntryGuid")) Then
                                If DRow("SessionName").ToString.Contains("ISS ") = True Then
                                    MsgBox("ISS Session Should Not be Allocated Here", MsgBoxStyle.OkOnly, "Not a Valid Session")
                                Else
                                    gridexBookings.SetValue(gridexBookings.RootTable.Columns("SessionType"), "Hrs")
                                End If
                            End If
                        End If
                    End If

                End If

                ' Records the guid of the session just chosen.
                SelectedEntryGuid = GuidCheck(gridexBookings.GetValue(e.Column))

                Dim EntryDate As Date

                ' The date and time are taken from the pickers and formatted so that only the date
                ' or the time part is kept.
                EntryDate = Format(dtpDateOfExcursion.Value, "dd/MM/yyyy")
                Dim EntryTime As Date = Format(dtpTimeOfExcursion.Value, "HH:mm:ss tt")

                gridexBookings.SetValue(gridexBookings.RootTable.Columns("BookingFormReceivedOnDate"), EntryDate)
                gridexBookings.SetValue(gridexBookings.RootTable.Columns("BookingFormReceivedOnTime"), EntryTime)

                ' Rows loaded from the database become Existing-Update. Filler rows become
                ' New-Update, which is the only way SaveBookings will insert them.
                If Row.Cells("RowStatus").Value = "Existing" OrElse Row.Cells("RowStatus").Value = "Existing-Update" Then
                    gridexBookings.SetValue(gridexBookings.RootTable.Columns("RowStatus"), "Existing-Update")
                Else
                    gridexBookings.SetValue(gridexBookings.RootTable.Columns("RowStatus"), "New-Update")

                End If

            End If

            ' Editing the booking form time marks only saved rows for update. Those are the rows
            ' that have an AccountTransactionsGUID.
            If e.Column.Key = "BookingFormReceivedOnTime" Then ' Restriction to an ordinary column

                Dim Row = gridexBookings.GetRow
                ' find the row 
                If Not GuidCheck(Row.Cells("AccountTransactionsGUID").Value) = Guid.Empty Then
                    gridexBookings.SetValue(gridexBookings.RootTable.Columns("RowStatus"), "Existing-Update")
                End If

            End If


            ' Choosing an excursion copies its cost and name and stamps the excursion form
            ' received time from the pickers.
            If e.Column.Key = "ExcursionGuid" Then ' Restriction to an ordinary column

                Dim Row = gridexBookings.GetRow
                ' find the row 
                Dim SelectedExcursion As String = gridexBookings.GetValue(e.Column)

                ' An empty selection ends the handler with nothing changed. Comparing a String
                ' with Nothing is also True for an empty string.
                If SelectedExcursion = Nothing Then
                    Exit Sub
                End If

                Dim selectedRow As DataRow()
                selectedRow = dsExcursions.Tables("ExcursionsTable").Select("ExcursionGuid  ='" & SelectedExcursion & "'")

                If selectedRow.Length > 0 Then
                    Dim DRow As DataRow = selectedRow(0)
                    gridexBookings.SetValue(gridexBookings.RootTable.Columns("ExcursionCost"), DRow("Cost"))
                    gridexBookings.SetValue(gridexBookings.RootTable.Columns("ExcursionName"), DRow("ExcursionName"))

                    Dim EntryDate As Date

                    EntryDate = Format(dtpDateOfExcursion.Value, "dd/MM/yyyy")
                    Dim EntryTime As Date = Format(dtpTimeOfExcursion.Value, "HH:mm:ss tt")

                    gridexBookings.SetValue(gridexBookings.RootTable.Columns("ExcursionFormReceivedOnDate"), EntryDate)
                    gridexBookings.SetValue(gridexBookings.RootTable.Columns("ExcursionFormReceivedOnTime"), EntryTime)

                    ' Only an Existing row changes status here. A filler row is saved only once it
                    ' also has a session chosen, which makes it New-Update.
                    If Row.Cells("RowStatus").Value = "Existing" Then
                        gridexBookings.SetValue(gridexBookings.RootTable.Columns("RowStatus"), "Existing-Update")
                    End If

                End If


            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the excursion columns in the database for each selected row, then saves and reloads.
    ''' The reload shows the rows without their excursion and renumbers the remaining excursion
    ''' queues.
    ''' </summary>
    Private Sub butRemoveExcursion_Click(sender As Object, e As EventArgs) Handles butRemoveExcursion.Click

        For Each Row As GridEXRow In gridexBookings.GetRows()

            If Row.Selected Then
                ' SetValue acts on the grid's current row.
                gridexBookings.SetValue(gridexBookings.RootTable.Columns("ExcursionGuid"), 0)

                Dim BookingGUID As Guid = GuidCheck(Row.Cells("AccountTransactionsGUID").Value)

                ' The update is keyed by AccountTransactionsGUID, so filler rows with no saved
                ' transaction match nothing.
                gblDBConnector.ExecuteNonQuery(" Update AccountTransactions " _
                    & "Set  ExcursionGuid = null, " _
                    & " ExcursionAllocation = null, " _
                    & " ExcursionAllocationMax = null, " _
                    & " ExcursionFormReceivedOn = null, " _
                    & " ExcursionCost = null " _
                    & " where AccountTransactionsGUID = '" & BookingGUID.ToString & "'")

            End If


        Next

        ' Saves any other pending edits and then reallocates and reloads.
        SaveBookings()

    End Sub

    ''' <summary>
    ''' Deletes the saved transactions behind the selected rows, then saves and reloads so the queue
    ''' numbers close up.
    ''' </summary>
    Private Sub butDeleteBooking_Click(sender As Object, e As EventArgs) Handles butDeleteBooking.Click

        For Each Row As GridEXRow In gridexBookings.GetRows()

            If Row.Selected Then

                ' On the first selected row that has been uploaded, a message is shown and the
                ' loop stops. Selected rows before it are already deleted, rows after it are not,
                ' and SaveBookings still runs.
                If BoolCheck(Row.Cells("Uploaded").Value) = True Then
                    MsgBox("Unable to Delete.", MsgBoxStyle.OkOnly, "Attendance Uploaded")
                    Exit For
                End If

                Dim BookingGUID As Guid = GuidCheck(Row.Cells("AccountTransactionsGUID").Value)

                ' Filler rows have no transaction guid and are skipped.
                If Not BookingGUID = Guid.Empty Then
                    gblDBConnector.ExecuteNonQuery(" Delete From AccountTransactions " _
                        & " where AccountTransactionsGUID = '" & BookingGUID.ToString & "'")
                End If
            End If

        Next

        ' Runs the save path, which reallocates queues and reloads the grid after deletion.
        SaveBookings()

    End Sub

    ''' <summary>
    ''' Passes the week range and the child and family last used by LoadData to the print options
    ''' form, then shows it.
    ''' </summary>
    Private Sub butPrint_Click(sender As Object, e As EventArgs) Handles butPrint.Click
        frmExcursionPrintOptions.SelectedStartWeek = FromYearWeek
        frmExcursionPrintOptions.SelectedEndWeek = ToYearWeek
        frmExcursionPrintOptions.SelectedFamilyGuid = SelectedFamilyGuid.ToString
        frmExcursionPrintOptions.SelectedChildGuid = SelectedChildGuid.ToString
        frmExcursionPrintOptions.Show()

    End Sub

    ''' <summary>
    ''' Builds a quoted SQL text literal. Nothing becomes an empty string, and each single quote is
    ''' doubled, so O'Brien becomes 'O''Brien'.
    ''' </summary>
    Private Shared Function SqlText(ByVal Value As Object) As String
        Dim Text As String = CStr("" & Value)
        Return "'" & Text.Replace("'", "''") & "'"
    End Function

End Class
