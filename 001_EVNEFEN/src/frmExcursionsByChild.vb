Imports EVNEFEN.DataEntryGenerator
Imports EVNEFEN.clsCentreDetails
Imports EVNEFEN.modLibrary
Imports System.Data.OleDb
Imports EVNEFEN.modPublicVars
Imports EVNEFEN.Vars
Imports EVNEFEN.clsYearWeekDates
Imports EVNEFEN.modDateRoutines
Imports Janus.Windows.GridEX

''' <summary>
''' Shows one child's fee transactions over a run of year-weeks as a weekday-by-weekday grid, lets
''' the user pick a session and an excursion for each day, and writes the changes back to the
''' Transactions table. Choosing a child or pressing refresh runs LoadData, which rebuilds
''' dsExcursions, adds blank rows for weekdays that have no transaction and binds the session and
''' excursion drop-downs. Cell edits copy session or excursion details into the row and set its
''' RowStatus to "New-Update" or "Existing-Update". SaveBookings inserts or updates only those
''' marked rows, AllocateBookings then renumbers each day's booking and excursion queue positions,
''' and LoadData reloads so the new positions show as Booked or Waiting.
''' </summary>
Public Class frmExcursionsByChild
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Zero means no child is chosen, and LoadData returns at once while it stays zero; padded grid
    ''' rows and inserted transactions take their ChildID from it.
    ''' </summary>
    Dim SelectedChildID As Long = 0
    ''' <summary>
    ''' Read from the Children table when a child is picked, then stamped as FamilyID on padded rows
    ''' and on inserted transactions.
    ''' </summary>
    Dim SelectedFamilyID As Long = 0
    Dim SelectedEntryID As Long = 0

    ''' <summary>
    ''' Rebuilt on every LoadData with ExistingBookingsTable, SessionsTable and ExcursionsTable; the
    ''' cell-change handler looks sessions and excursions up here to fill in row details.
    ''' </summary>
    Dim dsExcursions As New DataSet
    ''' <summary>
    ''' True from construction until the end of Load, so SelectedIndexChanged events raised while
    ''' the child combo is being bound do not start a LoadData with no child.
    ''' </summary>
    Dim ExcursionsFormLoading As Boolean
    Public Sub New()
        InitializeComponent()
        ExcursionsFormLoading = True

    End Sub

    Private Sub frmExcursionsByChild_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Time-only picker with a spinner; its value is combined with the date picker to stamp
        ' when a booking or excursion form was received.
        dtpTimeOfExcursion.Format = DateTimePickerFormat.Time
        dtpTimeOfExcursion.ShowUpDown = True
        dtpTimeOfExcursion.Text = CType(TimeOfDay, String)
        dtpDateOfExcursion.Text = Now.Date.ToShortDateString
        txtYearWeek.Text = CentreYearWeek
        ' Five weeks are shown by default, which LoadData turns into a finishing year-week four
        ' weeks after the start.
        txtWeeks.Text = 5
        ' Binding the combo raises SelectedIndexChanged, which the loading flag still swallows
        ' because it is cleared only on the next line.
        LoadChildCombo()
        ExcursionsFormLoading = False
    End Sub

    ''' <summary>
    ''' Fills the child picker with visible children sorted by surname then first name, showing
    ''' "Surname FirstName" and keeping the ID as the value.
    ''' </summary>
    Private Sub LoadChildCombo()
        Dim dtChildren As DataTable = gblDBConnector.GetDataTable("select Surname + ' ' + FirstName  as ChildsName,ID from Children " _
                       & "where Visible = " & gblDBConnector.GetBool(True) & " order by Surname,FirstName")
        dtChildren.TableName = "Children"

        ' add a blank row
        Dim drChildren As DataRow = dtChildren.NewRow
        drChildren.Item("ID") = DBNull.Value
        drChildren.Item("ChildsName") = ""
        dtChildren.Rows.InsertAt(drChildren, 0)
        ' Marks the inserted row as unchanged so it looks like any other loaded row.
        drChildren.AcceptChanges()

        cmbChildren.DataSource = dtChildren
        cmbChildren.DisplayMember = "ChildsName"                  ' this is the heading field
        cmbChildren.ValueMember = "ID"                           ' this is the link to the child`s record, and holds id
    End Sub

    ''' <summary>
    ''' Loads the selected child's fee transactions from the start year-week to the finishing
    ''' year-week and adds display columns. It loads the session and excursion lists for the
    ''' drop-downs, then walks the transactions in date order, inserting a blank row for each
    ''' Monday-to-Friday date that has none and filling booking and excursion status text on
    ''' existing rows.
    ''' </summary>
    Private Sub LoadData()

        If SelectedChildID = 0 Then Exit Sub

        ' Exit if YW not valid
        ' validate yearweek, and update yearweek ending display

        Dim ifs As New GridEXFormatCondition(gridexBookings.RootTable.Columns("AttendanceID"), ConditionOperator.Equal, "")
        ifs.FormatStyle.BackColor = Color.Yellow
        gridexBookings.RootTable.FormatConditions.Add(ifs)

        Dim qry As String = ""
        ' An invalid year-week leaves the grid as it was, although the format condition above has
        ' already been added by this point.
        If ValidateYearWeek(txtYearWeek.Text) = False Then
            Exit Sub
        End If
        ' The start week counts as one, so 5 weeks gives WeekCount 4 and a finishing year-week
        ' four weeks after the start.
        Dim WeekCount As Integer = CType(NumCheck(txtWeeks.Text) - 1, Integer)

        Dim StartYW As String = txtYearWeek.Text
        Dim FinishYW As String = AddToYearWeek(StartYW, WeekCount)
        ' Only fee entries are loaded, ordered by TransDate, which the padding loop below relies
        ' on to move forward through the days.
        qry = " Select * From Transactions  " _
              & "Where ChildID = " & SelectedChildID _
              & " And YearWeek Between  '" & StartYW & "'  and '" & FinishYW & "'" _
              & " And EntryType = " & EntryTypes.Fees _
              & " Order By TransDate "


        ' Clearing first lets the three tables be added again under the same names, which a
        ' DataSet would otherwise reject as duplicates.
        dsExcursions.Tables.Clear()

        Dim dtAttendance As DataTable = gblDBConnector.GetDataTable(qry)
        dtAttendance.TableName = "ExistingBookingsTable"
        dsExcursions.Tables.Add(dtAttendance)

        ' Add new columns

        dsExcursions.Tables("ExistingBookingsTable").Columns.Add("DayOfWeek", GetType(String))
        ' These columns are added on top of the Transactions columns; RowStatus holds New,
        ' Existing, New-Update or Existing-Update, and each date and time pair splits one stored
        ' received-on timestamp so the two parts can be edited separately.
        dsExcursions.Tables("ExistingBookingsTable").Columns.Add("RowStatus", GetType(String))
        dsExcursions.Tables("ExistingBookingsTable").Columns.Add("BookingFormReceivedOnDate", GetType(DateTime))
        dsExcursions.Tables("ExistingBookingsTable").Columns.Add("BookingFormReceivedOnTime", GetType(DateTime))
        dsExcursions.Tables("ExistingBookingsTable").Columns.Add("ExcursionFormReceivedOnDate", GetType(DateTime))
        dsExcursions.Tables("ExistingBookingsTable").Columns.Add("ExcursionFormReceivedOnTime", GetType(DateTime))
        dsExcursions.Tables("ExistingBookingsTable").Columns.Add("BookingAllocationDisplay", GetType(String))
        dsExcursions.Tables("ExistingBookingsTable").Columns.Add("BookingStatus", GetType(String))
        dsExcursions.Tables("ExistingBookingsTable").Columns.Add("ExcursionAllocationDisplay", GetType(String))
        dsExcursions.Tables("ExistingBookingsTable").Columns.Add("ExcursionStatus", GetType(String))

        ' Sessions name, cost etc is in sessions table

        qry = " Select Sessions.ID as SessionID, Sessions.Name as SessName,Classifications.Code as ClassName, Classifications.TypeOfCare,  Hours, Start, Finish, Cost " _
              & " From Sessions, Classifications  " _
              & " Where Classifications.ClassificationsGUID = Sessions.ClassGuid and Classifications.TypeID = " & TypeOfClassification.ssn _
              & " Order By Classifications.Name, Sessions.Name "

        ' Sessions come from classifications of the session type, joined on ClassGuid and ordered
        ' by class name then session name.
        Dim dtSessions As DataTable = gblDBConnector.GetDataTable(qry)
        dtSessions.TableName = "SessionsTable"
        dsExcursions.Tables.Add(dtSessions)

        ' add session name
        dsExcursions.Tables("SessionsTable").Columns.Add("SessionName", GetType(String))

        ' Each session gets a combined "ClassName - SessName" label, then any row matching none of
        ' the kept patterns is deleted; for example class "VC" with session "ISS AM" is removed,
        ' while any session of class "VAC" stays because that name contains "VA".
        For Each dr As DataRow In dsExcursions.Tables("SessionsTable").Rows
            dr.Item("SessionName") = dr.Item("ClassName") & " - " & dr.Item("SessName")
            ' Remove any non rebate items, keeping
            ' all sessions that have "VA" or "VAC" in name
            ' Pupil Free Day
            ' VC sessions that do not contain ISS
            If (dr.Item("ClassName").ToString.Contains("VA") _
                    Or (dr.Item("ClassName").ToString.Contains("VAC")) _
                    Or (dr.Item("SessName").ToString.Contains("Pupil Free")) _
                    Or (dr.Item("ClassName").ToString.Contains("VC") And Not dr.Item("SessName").ToString.Contains("ISS"))) = False Then
                ' Delete only marks the row as deleted, so the For Each over Rows can carry on;
                ' the row leaves the table at AcceptChanges below.
                dr.Delete()
            End If
        Next

        ' Commits the deletions so the drop-down binds only to the kept sessions.
        dsExcursions.Tables("SessionsTable").AcceptChanges()

        ' populate sessions drop down
        CType(gridexBookings.DropDowns("DropDownSessions"), GridEX).SetDataBinding(dsExcursions, "SessionsTable")
        CType(gridexBookings.DropDowns("DropDownSessions"), GridEX).AutoSizeColumns()

        ' Excursions are classifications of the excursion type; SubsidyValue is read as Cost and
        ' becomes the row's ExcursionCost when an excursion is picked.
        qry = " Select ID as ExcursionID, Name as ExcursionName, SubsidyValue as Cost  " _
           & " From Classifications  " _
           & " Where TypeID = " & TypeOfClassification.excursions _
           & " Order By Name "

        Dim dtExcursions As DataTable = gblDBConnector.GetDataTable(qry)
        dtExcursions.TableName = "ExcursionsTable"
        dsExcursions.Tables.Add(dtExcursions)

        CType(gridexBookings.DropDowns("DropDownExcursions"), GridEX).SetDataBinding(dsExcursions, "ExcursionsTable")
        CType(gridexBookings.DropDowns("DropDownExcursions"), GridEX).AutoSizeColumns()

        ' fill table with all possible dates for given year weeks
        ' do it manually

        Dim dtNewAttendance As DataTable = dsExcursions.Tables("ExistingBookingsTable").Clone
        ' WeekDate is the cursor for the padding loop and starts at the Monday of the first week.
        Dim WeekDate As Date = GetMondayDateFromYW(StartYW)
        ' With WeekCount 4 this is the Monday plus 32 days, the Friday of the fifth week, so
        ' padding runs through the last weekday of the range.
        Dim FinishingDate As Date = DateAdd(DateInterval.Day, (WeekCount * 7) + 4, WeekDate)
        Dim DayOfWeekNo As Integer = 0
        Dim InsertCheck As Boolean = False
        Dim drAttendance As DataRow

        If dsExcursions.Tables("ExistingBookingsTable").Rows.Count = 0 Then
            InsertCheck = True
        Else
            ' Looks for a loaded row already dated on the finishing day.
            If dsExcursions.Tables("ExistingBookingsTable").Select("TransDate = " & SqlDate(FinishingDate)).Count = 0 Then InsertCheck = True
        End If

        ' A marker row on the finishing Friday is added when none exists, so the padding loop
        ' reaches that day even when there are no transactions or the last one is earlier.
        If InsertCheck = True Then
            InsertCheck = True
            ' The marker is appended after the sorted rows; its "New" status keeps it out of the
            ' status block below, and it is imported like any blank day.
            drAttendance = dsExcursions.Tables("ExistingBookingsTable").NewRow()
            drAttendance.Item("TransDate") = FinishingDate
            drAttendance.Item("YearWeek") = getYearWeekNumber(FinishingDate, 0)
            drAttendance.Item("DayOfWeek") = Format(FinishingDate, "ddd")
            ' get the day of the week and convert to integer
            DayOfWeekNo = (FinishingDate.DayOfWeek + 1) Mod 7
            drAttendance.Item("DayOfWeekNo") = DayOfWeekNo
            drAttendance.Item("ChildID") = SelectedChildID
            drAttendance.Item("FamilyID") = SelectedFamilyID
            drAttendance.Item("RowStatus") = "New"
            dsExcursions.Tables("ExistingBookingsTable").Rows.Add(drAttendance)
        End If

        ' Iterate through Attendance records
        For Each dr As DataRow In dsExcursions.Tables("ExistingBookingsTable").Rows

            ' fill out blanks from first day to first record

            Do Until DateCheck(dr.Item("TransDate")) <= WeekDate
                ' exclude Sunday and Saturday
                If (WeekDate.DayOfWeek = DayOfWeek.Saturday) Or (WeekDate.DayOfWeek = DayOfWeek.Sunday) Then
                    ' dont add this date
                Else
                    ' Blank rows carry only date, week, day, child, family and the "New" status;
                    ' picking a session later fills in the rest.
                    Dim drAttendance_missing As DataRow = dtNewAttendance.NewRow()
                    drAttendance_missing.Item("TransDate") = WeekDate
                    drAttendance_missing.Item("YearWeek") = getYearWeekNumber(WeekDate, 0)
                    drAttendance_missing.Item("DayOfWeek") = Format(WeekDate, "ddd")
                    ' get the day of the week and convert to integer
                    DayOfWeekNo = (WeekDate.DayOfWeek + 1) Mod 7
                    drAttendance_missing.Item("DayOfWeekNo") = DayOfWeekNo
                    drAttendance_missing.Item("ChildID") = SelectedChildID
                    drAttendance_missing.Item("FamilyID") = SelectedFamilyID
                    drAttendance_missing.Item("RowStatus") = "New"
                    dtNewAttendance.Rows.Add(drAttendance_missing)
                End If
                WeekDate = DateAdd(DateInterval.Day, 1, WeekDate)        ' move on 1 day
            Loop

            dr.Item("DayOfWeek") = Format(dr.Item("TransDate"), "ddd")
            ' Skips the marker row and any other row already flagged "New".
            If dbNullCheck(dr.Item("RowStatus")) <> "New" Then
                dr.Item("RowStatus") = "Existing"
                ' set booking form date and time
                dr.Item("BookingFormReceivedOnDate") = Format(DateCheck(dr.Item("BookingFormReceivedOn")), "dd/MM/yyyy")
                dr.Item("BookingFormReceivedOnTime") = Format(DateCheck(dr.Item("BookingFormReceivedOn")), "HH:mm:ss tt")
                ' set the display of the allocation
                Dim Bookingstatus As String = ""
                ' Positions come from AllocateBookings in order of form receipt: a position within
                ' the maximum is Booked and one beyond it is Waiting, so position 12 with a
                ' maximum of 10 shows Waiting.
                If NumCheck(dr.Item("BookingAllocation")) <= NumCheck(dr.Item("BookingAllocationMax")) Then
                    Bookingstatus = "Booked"
                Else
                    Bookingstatus = "Waiting"
                End If
                ' Str puts a leading space before positive numbers, so position 3 of 10 shows as "
                ' 3/ 10".
                dr.Item("BookingAllocationDisplay") = Str(NumCheck(dr.Item("BookingAllocation"))) & "/" & Str(NumCheck(dr.Item("BookingAllocationMax")))
                dr.Item("BookingStatus") = Bookingstatus

                ' set excursion date and time and alloactions if excusion created

                If NumCheck(dr.Item("ExcursionID")) > 0 Then
                    dr.Item("ExcursionFormReceivedOnDate") = Format(DateCheck(dr.Item("ExcursionFormReceivedOn")), "dd/MM/yyyy")
                    dr.Item("ExcursionFormReceivedOnTime") = Format(DateCheck(dr.Item("ExcursionFormReceivedOn")), "HH:mm:ss tt")
                    ' set the display of the allocation
                    Dim ExcursionStatus As String = ""
                    If NumCheck(dr.Item("ExcursionAllocation")) <= NumCheck(dr.Item("ExcursionAllocationMax")) Then
                        ExcursionStatus = "Booked"
                    Else
                        ExcursionStatus = "Waiting"
                    End If
                    dr.Item("ExcursionAllocationDisplay") = Str(NumCheck(dr.Item("ExcursionAllocation"))) & "/" & Str(NumCheck(dr.Item("ExcursionAllocationMax")))
                    dr.Item("ExcursionStatus") = ExcursionStatus
                End If
            End If
            ' ImportRow copies the row into the padded table together with its values, including
            ' the computed display columns.
            dtNewAttendance.ImportRow(dr)

            ' The cursor restarts on the day after this transaction, using the date part only so
            ' that a time on TransDate does not affect the next comparison.
            WeekDate = DateAdd(DateInterval.Day, 1, DateCheck(dr.Item("TransDate")).Date)        ' move on 1 day
        Next

        ' The grid is bound to the padded table, not to dsExcursions, so its rows are the ones
        ' SaveBookings and the handlers read.
        gridexBookings.DataSource = dtNewAttendance

    End Sub


    ''' <summary>
    ''' Shows the Sunday six days after the week's Monday as the week-ending date, or clears it
    ''' while the text is not a valid year-week.
    ''' </summary>
    Private Sub txtYearWeek_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeek.TextChanged
        If ValidateYearWeek(txtYearWeek.Text) = False Then
            lblYearWeek.Text = ""
        Else
            lblYearWeek.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek.Text)))
        End If

    End Sub

    ''' <summary>
    ''' Only warns; the text is kept, and LoadData later rejects it.
    ''' </summary>
    Private Sub txtYearWeek_Leave(sender As Object, e As EventArgs) Handles txtYearWeek.Leave
        If ValidateYearWeek(txtYearWeek.Text) = False Then
            MsgBox("Not a Valid Week Number", , "Year Week Number")
        End If
    End Sub

    ''' <summary>
    ''' Reloads using the current year-week and week count.
    ''' </summary>
    Private Sub butRefresh_Click(sender As Object, e As EventArgs) Handles butRefresh.Click
        LoadData()

    End Sub

    Private Sub cmbChildren_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbChildren.SelectedIndexChanged


        ' Exit if form is loading - no child picked yet
        If ExcursionsFormLoading = True Then
            Exit Sub
        Else
            ' When the blank entry is chosen, the previous child and family stay selected and
            ' LoadData reloads them.
            If cmbChildren.Text > "" Then
                SelectedChildID = NumCheck(cmbChildren.SelectedItem.Item("ID"))
                ' Get FamilyID to insert into the session record
                SelectedFamilyID = gblDBConnector.GetSQLValue("Select FamilyID From Children Where ID = " & SelectedChildID)
            End If
            LoadData()
        End If

    End Sub

    Private Sub butSaveSessions_Click(sender As Object, e As EventArgs) Handles butSaveSessions.Click
        SaveBookings()
    End Sub

    ''' <summary>
    ''' Writes grid changes to Transactions. Rows marked "New-Update" that have a session are
    ''' inserted, rows marked "Existing-Update" are updated by ID, and all marked rows return to
    ''' "Existing"; allocations are then recalculated and the grid reloaded.
    ''' </summary>
    Private Sub SaveBookings()

        Dim qry As String = ""

        Dim EntryID As Long
        Dim TransactionID As Long
        Dim ExcursionID As Long
        Dim TransDate As Date
        Dim BookingReceivedDate As Date
        Dim ExcursionReceiveddate As Date
        ' create a date time item to hold timer and date
        Dim CurrentDateTime As Date = CType(Format(dtpDateOfExcursion.Value, "dd/MM/yyyy"), Date)
        Dim CurrentTime As Date = CType(Format(dtpTimeOfExcursion.Value, "HH:mm:ss tt"), Date)
        Dim FullLodgementDateTime As Date = CType(Format(CurrentDateTime, "dd/MM/yyyy") _
                                          & " " & Format(CurrentTime, "HH: mm: ss tt"), Date)

        ' A failure on any row stops the loop and only shows its message; allocation and reload
        ' below still run for whatever was already written.
        Try
            For Each gbrow As GridEXRow In gridexBookings.GetRows()
                ExcursionID = NumCheck(gbrow.Cells("ExcursionID").Value)

                ' Insert a new row
                If gbrow.Cells("RowStatus").Value = "New-Update" Then
                    TransDate = CType(gbrow.Cells("BookingDate").Value, Date)

                    ' USE PRIMARY ENTER ID
                    EntryID = NumCheck(gbrow.Cells("EntryID").Value)
                    If EntryID > 0 Then
                        ' {0} and {1} receive the column names and values through the MakeSql
                        ' calls that follow.
                        qry = "Insert into Transactions ({0}) values({1})"
                        MakeSql(qry, "ChgDate", "'" & Today.ToString & "'", False, True)
                        MakeSql(qry, "ChgUser", KMLoginUserID, False, False)
                        MakeSql(qry, "ChildID", SelectedChildID.ToString, False, False)
                        MakeSql(qry, "FamilyID", SelectedFamilyID.ToString, False, False)
                        ' Single quotes in text cells are doubled so they stay inside the SQL
                        ' string literal.
                        MakeSql(qry, "YearWeek", "'" & Replace(gbrow.Cells("YearWeek").Value & "", "'", "''") & "'", False, False)
                        MakeSql(qry, "TransDate", "'" & TransDate.ToString("yyyy\/MM\/dd HH:mm tt") & "'", False, False)
                        MakeSql(qry, "EntryID", EntryID.ToString, False, False)
                        MakeSql(qry, "EntryType", EntryTypes.Fees, False, False)                               '2 for types of entry
                        MakeSql(qry, "Amount", gbrow.Cells("Amount").Value, False, False)                  ' DOLLAR AMOUNT OF ENTRY
                        MakeSql(qry, "Arrival", "'" & Replace(gbrow.Cells("Arrival").Value & "", "'", "''") & "'", False, False)
                        MakeSql(qry, "Departure", "'" & Replace(gbrow.Cells("Departure").Value & "", "'", "''") & "'", False, False)
                        MakeSql(qry, "Hours", gbrow.Cells("Hours").Value, False, False)

                        ' Type of care is copied from the session when it is picked; it decides
                        ' the enrolment ID, looked up for this child and date, and the approval
                        ' ID.
                        Dim TypeOfCareID As Integer = gbrow.Cells("TOC").Value
                        Dim EnrolID As String = DataEntryGenerator.GetEnrolmentID(CType(SelectedChildID, Integer), TransDate, TypeOfCareID)
                        Dim ApprovalID As String = DataEntryGenerator.GetApprovalID(TypeOfCareID)
                        MakeSql(qry, "TOC", TypeOfCareID, False, False)
                        MakeSql(qry, "CCBApprovalID", "'" & ApprovalID & "'", False, False)
                        MakeSql(qry, "EnrolmentID", "'" & EnrolID & "'", False, False)
                        MakeSql(qry, "SessionType", "'Hrs'", False, False)
                        MakeSql(qry, "SessionName", "'" & Replace(gbrow.Cells("SessionName").Value & "", "'", "''") & "'", False, False)
                        MakeSql(qry, "Description", "'" & Replace(gbrow.Cells("SessionName").Value & "", "'", "''") & "'", False, False)
                        MakeSql(qry, "FeeGenerated", False, False, False)
                        MakeSql(qry, "DayOfWeekNo", gbrow.Cells("DayOfWeekNo").Value, False, False)

                        ' booking form    
                        BookingReceivedDate = CType(Format(gbrow.Cells("BookingFormReceivedOnDate").Value, "dd/MM/yyyy") _
                                          & " " & Format(gbrow.Cells("BookingFormReceivedOnTime").Value, "HH: mm: ss tt"), Date)
                        MakeSql(qry, "BookingFormReceivedOn", "'" & BookingReceivedDate.ToString("yyyy\/MM\/dd HH:mm:ss tt") & "'", False, False)


                        ' Excursion columns go into the insert only when an excursion is picked.
                        If ExcursionID > 0 Then
                            ' excusrion secific data
                            MakeSql(qry, "ExcursionID", ExcursionID, False, False)
                            MakeSql(qry, "ExcursionCost", DecCheck(gbrow.Cells("ExcursionCost").Value), False, False)
                            ExcursionReceiveddate = CType(Format(gbrow.Cells("ExcursionFormReceivedOnDate").Value, "dd/MM/yyyy") _
                                          & " " & Format(gbrow.Cells("ExcursionFormReceivedOnTime").Value, "HH: mm: ss tt"), Date)
                            MakeSql(qry, "ExcursionFormReceivedOn", "'" & ExcursionReceiveddate.ToString("yyyy\/MM\/dd HH:mm:ss tt") & "'", False, False)


                        End If

                        CleanSql(qry)
                        gblDBConnector.ExecuteNonQuery(qry)


                    End If
                End If

                If gbrow.Cells("RowStatus").Value = "Existing-Update" Then
                    TransactionID = NumCheck(gbrow.Cells("ID").Value)
                    EntryID = NumCheck(gbrow.Cells("EntryID").Value)

                    ' if no booking form received default to current date/time
                    If DateCheck(gbrow.Cells("BookingFormReceivedOnDate").Value) = Nothing Then
                        BookingReceivedDate = FullLodgementDateTime
                    Else
                        BookingReceivedDate = CType(Format(gbrow.Cells("BookingFormReceivedOnDate").Value, "dd/MM/yyyy") _
                                         & " " & Format(gbrow.Cells("BookingFormReceivedOnTime").Value, "HH: mm: ss tt"), Date)
                    End If

                    ' set excursion form recived date to current data/time if exursion not present and not already set
                    ' set if excursion present, and no current date for it set, to current settings form
                    If DateCheck(gbrow.Cells("ExcursionFormReceivedOnDate").Value) = Nothing Then
                        Dim Today_CurrentDateTime As Date = CType(Format(dtpDateOfExcursion.Value, "dd/MM/yyyy"), Date)
                        Dim Today_CurrentTime As Date = CType(Format(dtpTimeOfExcursion.Value, "HH:mm:ss tt"), Date)
                        ExcursionReceiveddate = CType(Format(Today_CurrentDateTime, "dd/MM/yyyy") _
                                             & " " & Format(Today_CurrentTime, "HH: mm: ss tt"), Date)
                    Else
                        ExcursionReceiveddate = CType(Format(gbrow.Cells("ExcursionFormReceivedOnDate").Value, "dd/MM/yyyy") _
                                         & " " & Format(gbrow.Cells("ExcursionFormReceivedOnTime").Value, "HH: mm: ss tt"), Date)
                    End If
                    ' update existing row
                    qry = "Update Transactions Set {0}  " _
                          & "Where ID = " & TransactionID
                    MakeSql(qry, "ChgDate", "'" & Today.ToString & "'", True, True)
                    MakeSql(qry, "ChgUser", KMLoginUserID, True, False)
                    MakeSql(qry, "EntryID", EntryID.ToString, True, False)
                    MakeSql(qry, "EntryType", EntryTypes.Fees, True, False)
                    MakeSql(qry, "Amount", gbrow.Cells("Amount").Value, True, False)                  ' DOLLAR AMOUNT OF ENTRY
                    MakeSql(qry, "Arrival", "'" & Replace(gbrow.Cells("Arrival").Value & "", "'", "''") & "'", True, False)
                    MakeSql(qry, "Departure", "'" & Replace(gbrow.Cells("Departure").Value & "", "'", "''") & "'", True, False)
                    MakeSql(qry, "Hours", gbrow.Cells("Hours").Value, True, False)
                    MakeSql(qry, "BookingFormReceivedOn", "'" & BookingReceivedDate.ToString("yyyy\/MM\/dd HH:mm:ss tt") & "'", True, False)

                    ' NumCheck covers an empty type-of-care cell here, unlike the insert branch.
                    Dim TypeOfCareID As Integer = CType(NumCheck(gbrow.Cells("TOC").Value), Integer)
                    Dim EnrolID As String = DataEntryGenerator.GetEnrolmentID(CType(SelectedChildID, Integer), DateCheck(gbrow.Cells("BookingDate").Value), TypeOfCareID)
                    Dim ApprovalID As String = DataEntryGenerator.GetApprovalID(TypeOfCareID)
                    MakeSql(qry, "TOC", TypeOfCareID, True, False)
                    MakeSql(qry, "CCBApprovalID", "'" & ApprovalID & "'", True, False)
                    MakeSql(qry, "EnrolmentID", "'" & EnrolID & "'", True, False)
                    MakeSql(qry, "SessionName", "'" & Replace(gbrow.Cells("SessionName").Value & "", "'", "''") & "'", True, False)
                    MakeSql(qry, "Description", "'" & Replace(gbrow.Cells("SessionName").Value & "", "'", "''") & "'", True, False)

                    If ExcursionID > 0 Then
                        ' Excursion specific data
                        MakeSql(qry, "ExcursionID", ExcursionID, True, False)
                        MakeSql(qry, "ExcursionCost", DecCheck(gbrow.Cells("ExcursionCost").Value), True, False)
                        MakeSql(qry, "ExcursionFormReceivedOn", "'" & ExcursionReceiveddate.ToString("yyyy\/MM\/dd HH:mm:ss tt") & "'", True, False)
                    End If

                    CleanSql(qry)
                    gblDBConnector.ExecuteNonQuery(qry)

                End If

                ' UPDATE ROWSTATUS
                If gbrow.Cells("RowStatus").Value = "New-Update" Then
                    gbrow.BeginEdit()
                    gbrow.Cells("RowStatus").Value = "Existing"
                    gbrow.EndEdit()
                End If

                If gbrow.Cells("RowStatus").Value = "Existing-Update" Then
                    gbrow.BeginEdit()
                    gbrow.Cells("RowStatus").Value = "Existing"
                    gbrow.EndEdit()
                End If

                ' Lets the form repaint while many rows are written.
                Application.DoEvents()

            Next

        Catch ex As Exception

            MsgBox(ex.Message)
        End Try

        ' allocate bookings

        AllocateBookings()

        ' Reloading rebuilds the grid from the database so the new allocation positions show as
        ' Booked or Waiting.
        LoadData()


    End Sub

    ''' <summary>
    ''' For each grid row, renumbers that day's queue for the row's session class and, if the row
    ''' has an excursion, that day's queue for the excursion. Positions start at 1 in order of form
    ''' receipt and are written back with the class maximum, so LoadData can compare position
    ''' against maximum.
    ''' </summary>
    Private Sub AllocateBookings()
        ' this sub allocates the excursion bookings
        ' Session
        Dim SessionID As Long = 0
        Dim ExcursionID As Long = 0
        Dim EntryTransDate As Date
        Dim MaxAllocation As Integer = 0
        Dim AllocationCount As Integer = 1
        Dim SessionIDs As String = ""
        ' allocate the bookings

        For Each gbrow As GridEXRow In gridexBookings.GetRows()
            ' if no session, excursion or SessionID = 0 exit current iteration.
            ' make sure that two types of sessions are only found.
            ExcursionID = NumCheck(gbrow.Cells("EntryID").Value)
            SessionID = NumCheck(gbrow.Cells("ExcursionID").Value)
            ' Cleared for every row, so a row with an excursion but no session runs the excursion
            ' query below without an EntryID filter, covering every fee entry with that excursion
            ' on that date.
            SessionIDs = ""

            If ExcursionID > 0 Then
                SessionIDs = ""

                ' All sessions of the same class share one queue: the filter lists every session
                ' ID in the chosen session's class, so "4,7,9," becomes " and EntryID in (4,7,9)"
                ' once the trailing comma is trimmed.
                Dim ClassID As Long = gblDBConnector.GetSQLValue("Select ClassID From Sessions Where ID = " & ExcursionID)
                Dim dtSessions As DataTable = gblDBConnector.GetDataTable("Select ID From Sessions Where ClassID = " & ClassID)
                For Each drSess As DataRow In dtSessions.Rows
                    SessionIDs = SessionIDs & drSess.Item("ID") & ","
                Next

                SessionIDs = " and EntryID in (" & SessionIDs.TrimEnd(",") & ")"

                ' A class with no sessions would give an empty IN list; 0 keeps the query valid
                ' and matches nothing.
                If SessionIDs = " and EntryID in ()" Then SessionIDs = " and EntryID in (0)"
                EntryTransDate = DateCheck(gbrow.Cells("BookingDate").Value)

                Using AllocationConnector As OleDbConnection = New OleDbConnection(gblConnectionString)

                    AllocationConnector.Open()

                    ' The date is written as a #MM/dd/yyyy# literal, and rows come back with the
                    ' oldest BookingFormReceivedOn first, which sets the queue order.
                    Using allocationDA As OleDbDataAdapter = New OleDbDataAdapter _
                        (" Select ID, BookingAllocation,BookingAllocationMax From Transactions  " _
                        & "Where EntryType = " & EntryTypes.Fees _
                        & SessionIDs _
                        & " And   TransDate =  #" & EntryTransDate.ToString("MM\/dd\/yyyy") & "#" _
                        & " Order By BookingFormReceivedOn ",
                         AllocationConnector)
                        ' The command builder generates the update from the select, which includes
                        ' the ID key.
                        Using allocationBuild As OleDbCommandBuilder = New OleDbCommandBuilder(allocationDA)

                            Using allocationDS As DataSet = New DataSet("tblBookings")
                                Try
                                    ' A failed fill is caught and only its message is kept.
                                    allocationDA.Fill(allocationDS, "tblBookings")

                                Catch ex As Exception
                                    Dim A1 As String = ex.Message
                                End Try

                                ' Set the session Maximum 
                                MaxAllocation = CType(gblDBConnector.GetSQLValue(" Select Classifications.Maximum, Sessions.ID  " _
                                                                                   & "From Classifications INNER Join Sessions On Classifications.ID = Sessions.ClassID " _
                                                                                   & " Where Sessions.ID = " & ExcursionID), Integer)
                                ' Numbering restarts at 1 for each grid row; with a maximum of 10,
                                ' the eleventh form received gets position 11 and later shows as
                                ' Waiting.
                                AllocationCount = 1
                                For Each booking As DataRow In allocationDS.Tables("tblBookings").Rows
                                    booking.BeginEdit()
                                    booking.Item("BookingAllocation") = AllocationCount
                                    booking.Item("BookingAllocationMax") = MaxAllocation
                                    AllocationCount = AllocationCount + 1
                                    booking.EndEdit()
                                Next

                                ' update table
                                allocationDA.Update(allocationDS.Tables("tblBookings"))

                            End Using
                        End Using
                    End Using

                End Using
            End If

            ' excursion updates
            ' do excurison allocation
            ' Excursion Allocation
            If SessionID > 0 Then
                ' The excursion queue covers the same day and excursion, ordered by
                ' ExcursionFormReceivedOn, and reuses the session filter built above.
                EntryTransDate = DateCheck(gbrow.Cells("BookingDate").Value)
                ' set session allocation counts
                Using AllocationConnector As OleDbConnection = New OleDbConnection(gblConnectionString)

                    AllocationConnector.Open()

                    Using allocationDA As OleDbDataAdapter = New OleDbDataAdapter _
                        (" Select ID, ExcursionAllocation, ExcursionAllocationMax  From Transactions  " _
                        & "Where EntryType = " & EntryTypes.Fees _
                        & SessionIDs _
                        & " And   TransDate =  #" & EntryTransDate.ToString("MM\/dd\/yyyy") & "#" _
                        & " And ExcursionID = " & SessionID _
                        & " Order By ExcursionFormReceivedOn ",
                         AllocationConnector)
                        Using allocationBuild As OleDbCommandBuilder = New OleDbCommandBuilder(allocationDA)

                            Using allocationDS As DataSet = New DataSet("tblBookings")
                                Try
                                    allocationDA.Fill(allocationDS, "tblBookings")

                                Catch ex As Exception
                                    Dim A1 As String = ex.Message
                                End Try

                                ' Set the session Maximim 
                                MaxAllocation = CType(NumCheck(gblDBConnector.GetSQLValue(" Select Classifications.Maximum " _
                                                                                   & "From Classifications" _
                                                                                   & " Where Classifications.ID = " & SessionID)), Integer)
                                ' This maximum comes from the excursion's own classification
                                ' rather than from a session class.
                                AllocationCount = 1
                                For Each booking As DataRow In allocationDS.Tables("tblBookings").Rows
                                    booking.BeginEdit()
                                    booking.Item("ExcursionAllocation") = AllocationCount
                                    booking.Item("ExcursionAllocationMax") = MaxAllocation
                                    booking.EndEdit()
                                    AllocationCount += 1

                                Next

                                ' update table
                                allocationDA.Update(allocationDS.Tables("tblBookings"))

                            End Using
                        End Using
                    End Using

                End Using
            End If
        Next
    End Sub

    ''' <summary>
    ''' Picking a session copies its times, hours, cost, name and type of care into the row and
    ''' stamps the booking received time. Picking an excursion copies its cost and stamps the
    ''' excursion received time. Both kinds of edit mark the row for saving.
    ''' </summary>
    Private Sub gridexBookings_CellValueChanged(sender As Object, e As ColumnActionEventArgs) Handles gridexBookings.CellValueChanged

        Dim CandidateID As String = Mid(KMLoginFirstName & "  " & KMLoginLastName & "'", 1, 50)
        If e.Column.Key = "EntryID" Then
            ' GetRow and SetValue act on the grid's current row, the one being edited.
            Dim grow1 As GridEXRow = gridexBookings.GetRow
            Dim entryid As String = gridexBookings.GetValue(e.Column)
            ' A cleared session cell leaves the row untouched.
            If entryid = Nothing Then Exit Sub
            Dim SelectedDrows1() As DataRow
            ' The lookup uses SessionsTable, so only sessions kept by LoadData's filter can fill a
            ' row.
            SelectedDrows1 = dsExcursions.Tables("SessionsTable").Select("SessionID  =" & entryid)
            If SelectedDrows1.Length > 0 Then
                Dim drDetail As DataRow = SelectedDrows1(0)
                gridexBookings.SetValue(gridexBookings.RootTable.Columns("Arrival"), drDetail.Item("Start"))
                gridexBookings.SetValue(gridexBookings.RootTable.Columns("Departure"), drDetail.Item("Finish"))
                gridexBookings.SetValue(gridexBookings.RootTable.Columns("Hours"), drDetail.Item("Hours"))
                gridexBookings.SetValue(gridexBookings.RootTable.Columns("Amount"), drDetail.Item("Cost"))
                gridexBookings.SetValue(gridexBookings.RootTable.Columns("SessionName"), drDetail.Item("SessionName"))
                gridexBookings.SetValue(gridexBookings.RootTable.Columns("TOC"), drDetail.Item("TypeOfCare"))

                ' set session type if new created

                If (Not grow1.DataRow Is Nothing) AndAlso TypeOf grow1.DataRow Is DataRowView Then
                    If IsDBNull(CType(grow1.DataRow, DataRowView).Item("EntryID")) Then
                        If drDetail.Item("SessionName").ToString.Contains("ISS ") Then
                            MsgBox("ISS Session Should Not be Allocated Here", , "Not a Valid Session")
                        Else
                            gridexBookings.SetValue(gridexBookings.RootTable.Columns("SessionType"), "Hrs")
                        End If
                    End If
                End If

            End If
            ' set entry ID here
            SelectedEntryID = gridexBookings.GetValue(e.Column)
            Dim CurrentDateTime As Date = CType(Format(dtpDateOfExcursion.Value, "dd/MM/yyyy"), Date)
            Dim CurrentTime As Date = CType(Format(dtpTimeOfExcursion.Value, "HH:mm:ss tt"), Date)
            ' Picking a session restamps the booking received time with the picker values, even on
            ' an existing row.
            gridexBookings.SetValue(gridexBookings.RootTable.Columns("BookingFormReceivedOnDate"), CurrentDateTime)
            gridexBookings.SetValue(gridexBookings.RootTable.Columns("BookingFormReceivedOnTime"), CurrentTime)
            ' if row not new then setrow to updated item
            If grow1.Cells("RowStatus").Value = "Existing" OrElse grow1.Cells("RowStatus").Value = "Existing-Update" Then
                gridexBookings.SetValue(gridexBookings.RootTable.Columns("RowStatus"), "Existing-Update")
            Else
                gridexBookings.SetValue(gridexBookings.RootTable.Columns("RowStatus"), "New-Update")
            End If

        End If

        If e.Column.Key = "BookingFormReceivedOnTime" Then
            Dim grow1 As GridEXRow = gridexBookings.GetRow
            ' if row not new then setrow to updated item
            If NumCheck(grow1.Cells("ID").Value) > 0 Then
                gridexBookings.SetValue(gridexBookings.RootTable.Columns("RowStatus"), "Existing-Update")

            End If
        End If

        If e.Column.Key = "ExcursionID" Then
            Dim grow1 As GridEXRow = gridexBookings.GetRow
            Dim EntryID As String = gridexBookings.GetValue(e.Column)
            If EntryID = Nothing Then Exit Sub
            Dim SelectedDrows1() As DataRow
            SelectedDrows1 = dsExcursions.Tables("ExcursionsTable").Select("ExcursionID  =" & EntryID)
            If SelectedDrows1.Length > 0 Then
                Dim drDetail As DataRow = SelectedDrows1(0)

                ' The excursion's SubsidyValue, read as Cost in LoadData, becomes the row's
                ' ExcursionCost.
                gridexBookings.SetValue(gridexBookings.RootTable.Columns("ExcursionCost"), drDetail.Item("Cost"))

                Dim CurrentDateTime As Date = CType(Format(dtpDateOfExcursion.Value, "dd/MM/yyyy"), Date)
                Dim CurrentTime As Date = CType(Format(dtpTimeOfExcursion.Value, "HH:mm:ss tt"), Date)
                gridexBookings.SetValue(gridexBookings.RootTable.Columns("ExcursionFormReceivedOnDate"), CurrentDateTime)
                gridexBookings.SetValue(gridexBookings.RootTable.Columns("ExcursionFormReceivedOnTime"), CurrentTime)

                ' Only a plain "Existing" row changes status; a row already marked "New-Update" or
                ' "Existing-Update" is left as it is.
                If grow1.Cells("RowStatus").Value = "Existing" Then
                    gridexBookings.SetValue(gridexBookings.RootTable.Columns("RowStatus"), "Existing-Update")
                End If
            End If
        End If



    End Sub

    ''' <summary>
    ''' Clears the excursion columns in Transactions for every selected row, then saves, which also
    ''' recalculates allocations and reloads the grid.
    ''' </summary>
    Private Sub butRemoveExcursion_Click(sender As Object, e As EventArgs) Handles butRemoveExcursion.Click
        For Each gbrow As GridEXRow In gridexBookings.GetRows()
            If gbrow.Selected = True Then
                ' no need to confirm
                gridexBookings.SetValue(gridexBookings.RootTable.Columns("ExcursionID"), 0)
                ' Here ExcursionID holds the row's transaction ID, which picks the record to
                ' clear; an unsaved row has 0, so no record matches.
                Dim ExcursionID As Long = NumCheck(gbrow.Cells("ID").Value)
                gblDBConnector.ExecuteNonQuery(" Update Transactions Set  " _
                                               & "ExcursionID = null,  " _
                                               & "ExcursionAllocation = null,  " _
                                               & "ExcursionAllocationMax = null,  " _
                                               & "ExcursionFormReceivedOn = null,  " _
                                               & "ExcursionCost = null " _
                                               & " where ID = " & ExcursionID)
            End If
        Next


        'allocate bookings

        SaveBookings()

    End Sub

    ''' <summary>
    ''' Deletes the stored transaction of each selected row, stopping at the first selected row that
    ''' has an AttendanceID; rows handled before that one stay deleted.
    ''' </summary>
    Private Sub butDeleteBooking_Click(sender As Object, e As EventArgs) Handles butDeleteBooking.Click
        For Each gbrow As GridEXRow In gridexBookings.GetRows()
            If gbrow.Selected = True Then

                If dbNullCheck(gbrow.Cells("AttendanceID").Value) > "" Then
                    MsgBox("Unable to Delete.", , "Attendance Uploaded")
                    Exit For
                End If

                Dim BookingID As Long = NumCheck(gbrow.Cells("ID").Value)
                ' Blank padded rows have no ID, so there is nothing to delete for them.
                If BookingID > 0 Then
                    gblDBConnector.ExecuteNonQuery(" Delete From Transactions " _
                                               & " where ID = " & BookingID)
                End If

            End If
        Next


        'allocate bookings

        SaveBookings()

    End Sub

    Private Sub butPrint_Click(sender As Object, e As EventArgs) Handles butPrint.Click

    End Sub
End Class
