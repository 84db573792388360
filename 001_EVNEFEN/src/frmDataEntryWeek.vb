' Loads, edits and saves one child's session transactions for one year-week and type of care, and
' recalculates that week's CCB summary. OnLoad builds a shared DataSet holding the week's
' Transactions, the Sessions and Excursions lookup tables that feed the grid drop-downs, and (via
' LoadSummaryData) the CCBSummary row. It also reads the child's enrolment, ISS case and upload
' status, which decide whether editing buttons stay visible. Grid edit events fill times, hours,
' amount and session type from the chosen session. Every save path runs CheckData first and calls
' SaveToDB only when it returns True. SaveToDB writes Transactions, copies FeeGenerated onto the
' stored week rows, recalculates summRow through modCCBCalc and writes CCBSummary, reporting
' failure through mSaveFailed.
Imports EVNEFEN.modCCBCalc
Imports EVNEFEN.modDateRoutines
Imports EVNEFEN.modLibrary
Imports EVNEFEN.modPublicVars
Imports EVNEFEN.Vars
Imports EVNEFEN.clsCentreDetails
Imports Janus.Windows.GridEX

Public Class frmDataEntryWeek

    ''' <summary>
    ''' Child key passed to the constructor and concatenated into every child, summary and
    ''' transaction query on this form.
    ''' </summary>
    Private mChildId As Integer
    Private ChildGUID As String
    Private FamilyGUID As String
    ''' <summary>
    ''' Year-week key for the form; it gives the Monday date, filters CCBSummary and stored
    ''' transactions, and is written into new rows' YearWeek.
    ''' </summary>
    Private yw As String
    ''' <summary>
    ''' Type of care for the form; it filters the Sessions list, picks which attendance ID column of
    ''' the summary row is read, and is stamped on new rows.
    ''' </summary>
    Private toc As TypeOfCare
    Private mMondayDate As Date
    Private mSundayDate As Date
    ''' <summary>
    ''' CCBSummary row for this child and week: the loaded row, or a new detached row that SaveToDB
    ''' adds to the table on first save.
    ''' </summary>
    Private summRow As DataRow
    ''' <summary>
    ''' Attendance ID read from the summary column matching toc; empty when none, which leaves
    ''' AttendanceUploaded False and makes the CCMS sync query match nothing.
    ''' </summary>
    Private mAttendanceID As String = ""
    Private mEnrolmentID As String = ""
    Private mEnrolmentType As String
    ''' <summary>
    ''' TransDate of the first transaction row (in table order) that has a date, or the Monday of
    ''' the week when none has; used for the enrolment and ISS case lookups.
    ''' </summary>
    Private mFirstDay As Date
    ''' <summary>
    ''' ISS case ID, overwritten by the session drop-down handler, LoadSummaryData and CheckData, so
    ''' it holds whichever lookup ran last.
    ''' </summary>
    Private IsCaseID As String
    ''' <summary>
    ''' True when a CCMSAttendance row exists for mAttendanceID whose status is neither Cancelled
    ''' nor Cancelling; LoadSummaryData uses it to hide the editing buttons.
    ''' </summary>
    Private AttendanceUploaded As Boolean
    Private mAbsToDate As Integer
    Private mFamilyID As Integer
    Private mChildRow As DataRow
    ''' <summary>
    ''' Estimated CCB inputs for the week, read once in LoadSummaryData to fill the estimate
    ''' controls; SaveToDB reads the controls, not this object.
    ''' </summary>
    Private EstimatedValues As modCCBCalc.clsEstimatedCCBFields
    Private HasHealthCareCard As Boolean
    ''' <summary>
    ''' Set True by SaveToDB when any step throws; every save caller closes the form only when it is
    ''' still False.
    ''' </summary>
    Private mSaveFailed As Boolean

    Private dtCCMS_Attendance As System.Data.DataTable
    ''' <summary>
    ''' ds gathers the Transactions, Sessions, Excursions and CCBSummary tables under those names;
    ''' later code and the data adapters find them by name.
    ''' </summary>
    Private dg As New DataEntryGenerator
    Private ds As New DataSet

    ''' <summary>
    ''' Only stores the keys; all data loading waits for OnLoad, when the grid and controls already
    ''' exist.
    ''' </summary>
    Public Sub New(ByVal childid As Integer, ByVal yearweek As String, ByVal tc As TypeOfCare)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        mChildId = childid
        yw = yearweek
        toc = tc
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Protected Overrides Sub OnLoad(e As System.EventArgs)
        MyBase.OnLoad(e)

        ' The table is renamed Transactions because CheckData, btnInsert, the grid binding and the
        ' SaveToDB adapter all look it up by that name.
        Dim dt As DataTable = dg.GetDataEntryDetail(yw, mChildId, toc)
        dt.TableName = "Transactions"
        ds.Tables.Add(dt)

        Text = "Sessions for Selected Week No: " & yw.ToString
        mMondayDate = GetMondayDateFromYW(yw)
        ' The week runs Monday to Sunday, so Sunday is six days after the Monday derived from the
        ' year-week.
        mSundayDate = mMondayDate.AddDays(6)

        ' A Date set to Nothing is DateTime.MinValue, so the test below asks whether any row
        ' supplied a TransDate; e.g. rows with TransDate null, Tue, Mon give Tue, not the earliest
        ' date.
        mFirstDay = Nothing
        For Each dr As DataRow In dt.Rows
            If Not IsDBNull(dr("TransDate")) Then
                mFirstDay = CDate(dr("TransDate"))
                Exit For
            End If
        Next
        If mFirstDay = Nothing Then
            mFirstDay = mMondayDate
        End If

        ' Create Sessions Table in Dataset
        dt = gblDBConnector.GetDataTable("Select Sessions.ID as SessionID, Sessions.SessionsGuid, Sessions.Name as SessName,Classifications.Name as ClassName, Classifications.Code & ' - ' & Sessions.Name As SessionDescription, Hours, Start,Finish,Cost from Sessions,Classifications  where Classifications.ClassificationsGuid = Sessions.ClassGuid and Classifications.TypeID = 1 and TypeOfCare = " & toc & "  Order By Classifications.Name, Sessions.Name ")

        dt.TableName = "Sessions"
        ' The SessionID key lets CheckData find a session with Rows.Find using a transaction's
        ' EntryId.
        dt.PrimaryKey = New DataColumn() {dt.Columns("SessionID")}
        dt.Columns.Add("SessionName", GetType(String))
        ' Builds the display name the grid copies into a row, e.g. class "Toddlers" and session
        ' "Morning" become "Toddlers - Morning".
        For Each dr As DataRow In dt.Rows
            dr("SessionName") = dr("ClassName") & " - " & dr("SessName")
        Next
        ' Marks the computed SessionName values as original so these lookup rows are Unchanged
        ' rather than Modified.
        dt.AcceptChanges()
        ds.Tables.Add(dt)

        GridEX1.DropDowns("DropDownSessions").SetDataBinding(ds, dt.TableName)
        GridEX1.DropDowns("DropDownSessions").AutoSizeColumns()

        ' Create Excursions Table
        dt = gblDBConnector.GetDataTable("Select ID as ExcursionID, Name as ExcursionName from Classifications  where TypeID = 11 Order By Name ")
        dt.TableName = "Excursions"
        dt.AcceptChanges()
        ds.Tables.Add(dt)
        GridEX1.DropDowns("DropDownExcursion").SetDataBinding(ds, dt.TableName)
        GridEX1.DropDowns("DropDownExcursion").AutoSizeColumns()

        ' Session type values come from DataEntryGenerator for this toc and must be in the column
        ' before the grid is bound to the transactions.
        LoadSessionTypeCombo()
        GridEX1.DataSource = ds.Tables("Transactions")

        ' Item order matters: LoadSummaryData and Ctrl+F10 set SelectedIndex from a stored number,
        ' and SaveToDB saves SelectedIndex, so index 0 is the blank entry.
        cmbExtendedHours.Items.Add("")
        cmbExtendedHours.Items.Add("CRK")
        cmbExtendedHours.Items.Add("EXC")

        cmbSpecialCCB.Items.Add("")
        cmbSpecialCCB.Items.Add("CRK")
        cmbSpecialCCB.Items.Add("TFH")

        ' Child and family details are only set when exactly one child row is found; otherwise the
        ' GUIDs stay Nothing and mFamilyID stays 0 for the rest of the form.
        Dim dt1 As DataTable = gblDBConnector.GetDataTable("Select * from Children where ID = " & mChildId)
        If dt1.Rows.Count = 1 Then
            ChildGUID = dt1.Rows(0)("ChildrenGuid")
            FamilyGUID = dt1.Rows(0)("FamilyGUID")
            mFamilyID = dt1.Rows(0)("FamilyID")
            txtChildName.Text = dt1.Rows(0)("Surname").ToString.ToUpper & " " & dt1.Rows(0)("FirstName")
            txtFamilyName.Text = gblDBConnector.GetSQLValue("Select GuardiansSurname + ' ' + GuardiansFirstName from Families where ID = " & mFamilyID)
            mChildRow = dt1.Rows(0)
        End If

        ' Must run after mFamilyID and mFirstDay are set, because it passes the family ID to the
        ' estimate lookup and uses the first day for the enrolment lookup.
        LoadSummaryData()
        butSyncWithCCMS.Visible = False
        ' The temp-fix button shows only when the upper-cased login password equals one fixed
        ' value; the same comparison in LoadSummaryData skips the upload lock.
        butTempFix.Visible = UCase(KMLoginPassword) = "SUPPORT_PASSWORD_PLACEHOLDER"
        If KioskType = "kindymanager" Then
            GridEX1.RootTable.Columns("KioskLock").Visible = True
        End If

    End Sub

    Sub LoadSessionTypeCombo()
        ' Delegates filling the SessionType column's values for the current type of care.
        DataEntryGenerator.LoadSessionTypeCombo(toc, GridEX1.RootTable.Columns("SessionType"))
    End Sub

    ''' <summary>
    ''' Runs after any cell edit: stamps the editing user on the current row, and after an Arrival
    ''' or Departure edit recomputes Hours from the two times.
    ''' </summary>
    Private Sub GridEX1_CellEdited(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEX1.CellEdited
        ' First name, two spaces and last name, cut to the first 50 characters.
        Dim UserName As String = Mid(KMLoginFirstName & "  " & KMLoginLastName, 1, 50)
        GridEX1.SetValue(GridEX1.RootTable.Columns("UserName"), UserName)

        If e.Column.Key = "Arrival" Or e.Column.Key = "Departure" Then
            Try
                Dim dtstart As Date
                Dim dtEnd As Date
                Dim ts As TimeSpan

                dtstart = CDate(GridEX1.GetValue(GridEX1.RootTable.Columns("Arrival")))
                dtEnd = CDate(GridEX1.GetValue(GridEX1.RootTable.Columns("Departure")))

                ' Only the time of day counts, so dates on the values are ignored; e.g. 08:30 to
                ' 15:15 gives 6.75 hours, and a departure before arrival gives negative hours.
                ts = dtEnd.TimeOfDay.Subtract(dtstart.TimeOfDay)
                GridEX1.SetValue(GridEX1.RootTable.Columns("Hours"), Math.Round(ts.TotalHours, 2))

            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub GridEX1_CellValueChanged(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEX1.CellValueChanged
        Dim UserName As String = Mid(KMLoginFirstName & "  " & KMLoginLastName & "'", 1, 50)

        ' Picking a session copies its start, finish, hours, cost and name into the row, so the
        ' defaults overwrite anything typed earlier in those cells.
        If e.Column.Key = "EntryID" Then
            Dim CurrRow As Janus.Windows.GridEX.GridEXRow = GridEX1.GetRow
            Dim Ses As String = GridEX1.GetValue(e.Column)
            ' The Sessions table is filtered on the picked SessionID; no match leaves the row's
            ' other cells untouched.
            Dim SessRows() As DataRow = ds.Tables("Sessions").Select("SessionID  =" & Ses)
            If SessRows.Length > 0 Then
                Dim SessionRow As DataRow = SessRows(0)
                GridEX1.SetValue(GridEX1.RootTable.Columns("Arrival"), SessionRow("Start"))
                GridEX1.SetValue(GridEX1.RootTable.Columns("Departure"), SessionRow("Finish"))
                GridEX1.SetValue(GridEX1.RootTable.Columns("Hours"), SessionRow("Hours"))
                GridEX1.SetValue(GridEX1.RootTable.Columns("Amount"), SessionRow("Cost"))
                GridEX1.SetValue(GridEX1.RootTable.Columns("SessionName"), SessionRow("SessionName"))

                ' EntryGuid is written straight to the bound row view because it is not set
                ' through a grid column.
                Dim drv As System.Data.DataRowView = TryCast(CurrRow.DataRow, System.Data.DataRowView)
                If drv IsNot Nothing Then
                    drv("EntryGuid") = String.Format("{0}", SessionRow("SessionsGuid"))

                    ' Default session type is set only while the underlying row still has no
                    ' EntryID, so changing the session on a row that already had one keeps its
                    ' session type.
                    If IsDBNull(drv("EntryID")) Then

                        ' get the ISS case ID if appropriate
                        If SessionRow("SessionName").ToString.Contains("ISS ") Then
                            IsCaseID = DataEntryGenerator.GetISSCaseID(mEnrolmentID, mFirstDay)
                            GridEX1.SetValue(GridEX1.RootTable.Columns("SessionType"), "ISS Regular Hrs")
                            GridEX1.SetValue(GridEX1.RootTable.Columns("IsCaseID"), IsCaseID)
                        Else
                            GridEX1.SetValue(GridEX1.RootTable.Columns("SessionType"), "Hrs")
                        End If

                        ' These centre-type checks run after the ISS choice, so for Nanny and
                        ' Family Day Care centres they replace even an ISS session type.
                        If CentreType = TypeOfCentre.Nanny Then
                            GridEX1.SetValue(GridEX1.RootTable.Columns("SessionType"), "Nanny Std Hrs")
                        End If

                        If CentreType = TypeOfCentre.FamilyDayCare Then
                            GridEX1.SetValue(GridEX1.RootTable.Columns("SessionType"), "Std Hrs")
                        End If
                    End If

                End If
            End If
        ElseIf e.Column.Key = "TransDate" Then

            Dim CurrRow As Janus.Windows.GridEX.GridEXRow = GridEX1.GetRow


        ElseIf e.Column.Key = "SessionType" Then
            Dim CurrRow As Janus.Windows.GridEX.GridEXRow = GridEX1.GetRow
            Dim STCombo As String = GridEX1.GetValue(e.Column)
            Dim SessRows() As DataRow = ds.Tables("Sessions").Select("SessionID  =" & NumCheck(CurrRow.Cells("EntryID").Value))
            ' Both session types force Amount to 0; choosing another type afterwards does not
            ' restore the session cost.
            If STCombo = "Make Up Day" Or STCombo = "Zero Fee Session" Then
                GridEX1.SetValue(GridEX1.RootTable.Columns("Amount"), 0)
            End If
        ElseIf e.Column.Key = "TransDate" Then

            Dim CurrRow As Janus.Windows.GridEX.GridEXRow = GridEX1.GetRow

        End If
    End Sub

    ''' <summary>
    ''' The two CCR boxes are kept mutually exclusive: checking one unchecks the other, but both may
    ''' be unchecked.
    ''' </summary>
    Private Sub chkCCR_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCCR.CheckedChanged
        If chkCCR.Checked Then
            chkCCRless15.Checked = False
        End If
    End Sub

    Private Sub chkCCRless15_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCCRless15.CheckedChanged
        If chkCCRless15.Checked Then
            chkCCR.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the week's estimate inputs, summary row, enrolment, ISS case and upload status into
    ''' the form, and decides which editing buttons stay visible.
    ''' </summary>
    Private Sub LoadSummaryData()
        ' These three fields are display only; their values come from the enrolment and ISS
        ' lookups below.
        txtEnrolmentID.Enabled = False
        txtAbsToDate.Enabled = False
        txtISSCaseID.Enabled = False

        EstimatedValues = modCCBCalc.GetEstimatedValues(yw, mChildId, mFamilyID)

        ' Read CCBSummary Data in a row
        Dim sSQL As String = "select * from CCBSummary where ChildID = " & mChildId & " and YearWeek = '" & Replace(yw, "'", "''") & "'"
        Dim WeeklySummary As DataTable = gblDBConnector.GetDataTable(sSQL)
        WeeklySummary.TableName = "CCBSummary"
        ds.Tables.Add(WeeklySummary)

        If WeeklySummary.Rows.Count > 0 Then
            summRow = WeeklySummary.Rows(0)
        Else
            ' With no stored summary, a new row carrying only ChildID and YearWeek is kept
            ' detached; SaveToDB adds it to the CCBSummary table on save.
            summRow = WeeklySummary.NewRow
            summRow("ChildID") = mChildId
            summRow("YearWeek") = yw
        End If

        ' The KFundingScheme column is shown only when the global funding-scheme flag is on and
        ' the child's family has a non-empty HealthCareNo.
        If KFundingScheme Then
            'See if family has a health care Card set IF
            Dim FamID As Long = GetData("FamilyID", "Children", "ID = " & mChildId)
            Dim HealthCareCard As String = GetData("HealthCareNo", "Families", "ID = " & FamID)
            If HealthCareCard.Length > 0 Then
                GridEX1.RootTable.Columns("KFundingScheme").Visible = True
            Else
                GridEX1.RootTable.Columns("KFundingScheme").Visible = False
            End If
        Else
            GridEX1.RootTable.Columns("KFundingScheme").Visible = False
        End If

        ' Get the Enrolment record for first day of child in week
        Dim EnrolRow As DataRow = DataEntryGenerator.GetEnrolmentDetails(mChildId, mFirstDay, toc)
        If EnrolRow IsNot Nothing Then
            mEnrolmentID = EnrolRow("FaCSIAEnrolmentID").ToString
            mEnrolmentType = EnrolRow("Type").ToString
            ' Status is appended to the type for display, e.g. type "Full Time" with status
            ' Suspended shows "Full Time Suspended".
            If EnrolRow("Status").ToString = "Suspended" Then
                mEnrolmentType = mEnrolmentType & " Suspended"
            End If
            If EnrolRow("Status").ToString = "Exited" Then
                mEnrolmentType = mEnrolmentType & " Exited"
            End If

            ' The case days and dates labels are filled only when a case ID was found; otherwise
            ' they keep their designer text.
            IsCaseID = DataEntryGenerator.GetISSCaseID(mEnrolmentID, mFirstDay)
            If Trim(IsCaseID) <> "" Then
                lblCaseDays.Text = DataEntryGenerator.getISSDaysApproved(IsCaseID, mEnrolmentID)
                lblCaseDate.Text = DataEntryGenerator.getISSStartEnd(IsCaseID, mEnrolmentID)
            End If

            mAbsToDate = DBToInt(EnrolRow("YTDAbsences"))

        End If

        txtSiblingInOtherCare.Text = EstimatedValues.SiblingInOtherCare
        chkSchoolAge.Checked = DBToBool(EstimatedValues.SchoolAge)
        ' chkCCRless15 maps to CCRRebate and chkCCR to CCRRebate50, the same pairing SaveToDB
        ' writes back; if both are true, setting chkCCR last unchecks chkCCRless15 through its
        ' handler.
        chkCCRless15.Checked = DBToBool(EstimatedValues.CCRRebate)
        chkCCR.Checked = DBToBool(EstimatedValues.CCRRebate50)
        chkEstimateGCCB.Checked = DBToBool(EstimatedValues.EstimateGCCB)
        chkHigherJetRate.Checked = DBToBool(EstimatedValues.HigherJetRate)
        ' With the "#.##" format zero shows as an empty box and 12.5 as "12.5"; SaveToDB's Val
        ' turns an empty box back into 0.
        txtEstimatedCCB.Text = DBToDec(EstimatedValues.CCBPerentage).ToString("#.##")
        txtNominatedHours.Text = DBToDec(EstimatedValues.MaxEligleHours).ToString("#.##")
        ' The stored number is used directly as an index into the three items added in OnLoad.
        cmbExtendedHours.SelectedIndex = DBToInt(EstimatedValues.ExtendedHoursReason)
        cmbSpecialCCB.SelectedIndex = DBToInt(EstimatedValues.CCBSpecialReason)

        ' Extract Attendance ID and see if has been uploaded 
        ' If it has and no error then disable the button
        Select Case toc
            Case TypeOfCare.BeforeSchoolCare
                mAttendanceID = dbNullCheck(summRow("AttendanceIDBSC"))
            Case TypeOfCare.AfterSchoolCare
                mAttendanceID = dbNullCheck(summRow("AttendanceIDASC"))
            Case TypeOfCare.VacationalCare
                mAttendanceID = dbNullCheck(summRow("AttendanceIDVAC"))
            Case Else
                mAttendanceID = dbNullCheck(summRow("AttendanceID"))
        End Select

        ' A Cancelled or Cancelling attendance counts as not uploaded, so the week can be edited
        ' again; any other status, or a missing row, counts as uploaded only when a row exists.
        If Trim(mAttendanceID) <> "" Then
            Dim dt As DataTable = gblDBConnector.GetDataTable("Select * from CCMSAttendance where FaCSIAAttendanceID = '" & Replace(mAttendanceID, "'", "''") & "'")
            If dt.Rows.Count > 0 Then
                AttendanceUploaded = Not (dt.Rows(0)("AttendanceStatus").ToString = "Cancelled")
                If AttendanceUploaded = True Then
                    AttendanceUploaded = Not (dt.Rows(0)("AttendanceStatus").ToString = "Cancelling")
                End If
            Else
                AttendanceUploaded = False
            End If
        Else
            AttendanceUploaded = False
        End If
        ' Assign to screen fields
        txtEnrolmentID.Text = mEnrolmentID
        txtAbsToDate.Text = mAbsToDate
        txtISSCaseID.Text = IsCaseID
        lblEnrolmentType.Text = mEnrolmentType
        ' Set text on form based on enrolment status
        If EnrolRow IsNot Nothing Then
            If EnrolRow("Status").ToString = "Active" Then
                lblEnrolmentType.ForeColor = Color.Green
            End If
            If EnrolRow("Status").ToString = "Exited" Then
                lblEnrolmentType.ForeColor = Color.Red
            End If
        End If

        ' The upload lock is skipped for the fixed support password and for PreSchool centres; a
        ' missing enrolment only shows a message, while an uploaded attendance hides Delete,
        ' Delete All, OK and Insert.
        If UCase(KMLoginPassword) <> "SUPPORT_PASSWORD_PLACEHOLDER" Then
            If CentreType <> TypeOfCentre.PreSchool Then
                If Trim(mEnrolmentID) = "" Then
                    lblSessionMesssage.Text = "No Enrolment for Selected Week"
                Else
                    If AttendanceUploaded Then
                        btnDelete.Visible = False
                        btnDeleteAll.Visible = False
                        btnOk.Visible = False
                        btnInsert.Visible = False
                        lblSessionMesssage.Text = "These Hours Have Already Been Uploaded"
                    End If
                End If
            End If
        End If

        ' Pre-school care has no enrolment ID or absence count to show.
        If toc = TypeOfCare.PreSchoolCare Then
            txtEnrolmentID.Visible = False
            txtAbsToDate.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Adds a blank fee row with the form's child, family, week and care type; EmptyAdded False and
    ''' FeeGenerated True make CheckData validate it fully, so it fails with Invalid Date until a
    ''' date is entered.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        ' Insert clean row into transactions table
        Dim NewRow As DataRow
        NewRow = ds.Tables("Transactions").NewRow
        NewRow("Jet") = False
        NewRow("KFundingScheme") = False
        NewRow("CCBApprovalID") = DataEntryGenerator.GetApprovalID(toc)
        NewRow("ChildID") = mChildId
        NewRow("EntryType") = CInt(EntryTypes.Fees)
        NewRow("YearWeek") = yw
        NewRow("EmptyAdded") = False
        NewRow("FamilyID") = mFamilyID
        NewRow("TOC") = toc
        NewRow("FeeGenerated") = True
        ds.Tables("Transactions").Rows.Add(NewRow)
    End Sub

    ''' <summary>
    ''' CheckData may change rows and stop at the first invalid one; nothing is saved unless every
    ''' row passes, and the form stays open if the save fails.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If CheckData() Then
            SaveToDB()
            If Not mSaveFailed Then Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes the form's edits and recalculates the summary; every exception is caught here and
    ''' reported through mSaveFailed.
    ''' </summary>
    Private Sub SaveToDB()
        mSaveFailed = False

        Try

            Dim sSQL As String = "Select * from Transactions"
            Dim Conn As System.Data.IDbConnection = gblDBConnector.GetDbConnection

            ' Setup Table adapter and use it to save to DB
            Dim da As System.Data.OleDb.OleDbDataAdapter = _
                gblDBConnector.BuildDataAdapter(Conn, sSQL, "Transactions")
            ' Writes pending inserts and updates of the Transactions table; rows CheckData marked
            ' with AcceptChanges are Unchanged and are not written here.
            da.Update(ds)

            Dim WorkDate As Date
            WorkDate = Nothing
            ' Second pass: reloads the child's stored EntryType 2 rows for the week and copies
            ' FeeGenerated from the matching in-memory row, which is how Delete and Delete All
            ' clear FeeGenerated on rows that CheckData accepted without writing.
            Using cn As New OleDb.OleDbConnection(gblConnectionString)
                Using weeklyAdapter As New OleDb.OleDbDataAdapter("Select * from Transactions Where ChildID = " & mChildId & " and YearWeek = ?  and EntryType = 2 Order By TransDate, EntryID, FeeGenerated ", cn)
                    weeklyAdapter.SelectCommand.Parameters.AddWithValue("YearWeek", yw)

                    Using cb As New OleDb.OleDbCommandBuilder(weeklyAdapter)
                        ' OverwriteChanges makes the generated UPDATE match rows on the key alone,
                        ' so values changed since the fill do not cause a concurrency failure.
                        cb.ConflictOption = ConflictOption.OverwriteChanges

                        Using ds1 As New DataSet()
                            weeklyAdapter.Fill(ds1, "WeeklyBookings")
                            Using dt As DataTable = ds1.Tables("WeeklyBookings")
                                dt.PrimaryKey = New DataColumn() {dt.Columns("ID")}

                                For I = 0 To dt.Rows.Count - 1
                                    If dt.Rows(I).RowState <> DataRowState.Deleted Then
                                        Dim TransDate As Date = DateCheck(dt.Rows(I)("TransDate"))
                                        Dim TransID As Long = dt.Rows(I)("ID")

                                        ' find row in transactions dataset and update change flag
                                        Dim UpdateRows() As DataRow = ds.Tables("Transactions").Select("ID = " & TransID)
                                        If UpdateRows.Length > 0 Then
                                            If UpdateRows(0)("ID") = TransID Then
                                                dt.Rows(I)("FeeGenerated") = UpdateRows(0)("FeeGenerated")
                                            End If
                                        End If

                                    End If
                                Next

                            End Using
                            weeklyAdapter.Update(ds1, "WeeklyBookings")
                        End Using
                    End Using
                End Using
            End Using

            ' A new summary row gets the family ID and joins the CCBSummary table; an existing row
            ' with a different family ID is corrected and the user is told.
            If summRow.RowState = DataRowState.Detached Then
                summRow("FamilyID") = mFamilyID
                ds.Tables("CCBSummary").Rows.Add(summRow)
            Else
                If summRow("FamilyID") <> mFamilyID Then
                    MsgBox("Family ID Error Fixed", , "Record Updated")
                    summRow("FamilyID") = mFamilyID
                End If
            End If
            ' Update Summary row with data from screen and DataGrid
            summRow("SchoolAge") = chkSchoolAge.Checked
            summRow("SchoolAge") = chkSchoolAge.Checked
            summRow("SiblingsInOtherCare") = NumCheck(txtSiblingInOtherCare.Text)
            summRow("EstimateCCR") = chkCCRless15.Checked
            summRow("EstimateCCR50") = chkCCR.Checked
            summRow("EstimateGCCB") = chkEstimateGCCB.Checked
            summRow("HigherJetRate") = chkHigherJetRate.Checked
            ' Val reads the leading number, so an empty box gives 0 and "85.5%" gives 85.5.
            summRow("CCBPercentage") = Val(txtEstimatedCCB.Text)
            ' SelectedIndex is -1 when nothing is selected, stored as DBNull; otherwise the index
            ' of the blank or code item is stored.
            If cmbExtendedHours.SelectedIndex >= 0 Then
                summRow("ExtendedHoursReason") = cmbExtendedHours.SelectedIndex
            Else
                summRow("ExtendedHoursReason") = System.DBNull.Value
            End If
            If cmbSpecialCCB.SelectedIndex >= 0 Then
                summRow("CCBSpecialReason") = cmbSpecialCCB.SelectedIndex
            Else
                summRow("CCBSpecialReason") = System.DBNull.Value
            End If
            summRow("NominatedCCBHours") = Val(txtNominatedHours.Text)

            ' These steps share summRow and run in this order: transactions are summarised into
            ' it, CCB is calculated, payment due is calculated, then fee relief transactions are
            ' created from it.
            modCCBCalc.SummariseTransactions(yw, mChildId, mFamilyID, summRow)

            modCCBCalc.CalculateCCB(summRow)
            modCCBCalc.CalculatePaymentDue(summRow)

            ' The fee relief code follows the centre type; an OSHC centre creates all three OSHC
            ' codes on every save, whatever the form's type of care.
            If CentreType = TypeOfCentre.LongDayCare Then
                modCCBCalc.CreateFeeReliefTransactions(summRow, "LDC")
            End If

            If CentreType = TypeOfCentre.Nanny Then
                modCCBCalc.CreateFeeReliefTransactions(summRow, "NANNY")
            End If

            If CentreType = TypeOfCentre.FamilyDayCare Then
                modCCBCalc.CreateFeeReliefTransactions(summRow, "FDC")
            End If

            If CentreType = TypeOfCentre.OSHC Then
                ' Create OSHC Transactions if toc = BSC or ASC or VAC
                modCCBCalc.CreateFeeReliefTransactions(summRow, "BSC")
                modCCBCalc.CreateFeeReliefTransactions(summRow, "ASC")
                modCCBCalc.CreateFeeReliefTransactions(summRow, "VAC")
            End If

            If CentreType = TypeOfCentre.Occasional Then
                ' Create OCC Transactions
                modCCBCalc.CreateFeeReliefTransactions(summRow, "OCC")
            End If


            Dim da1 As New OleDb.OleDbDataAdapter("Select * From CCBSummary", gblDBConnector.GetConnectionString)
            Dim cb1 As New OleDb.OleDbCommandBuilder(da1)
            Dim ds11 As New DataSet
            da1.FillSchema(ds11, SchemaType.Source)
            Dim dr11 As DataRow = ds11.Tables(0).NewRow()
            dr11("ChildID") = summRow("ChildID")

            ' Writes the CCBSummary table from ds, inserting the row added above or updating the
            ' loaded one.
            da = gblDBConnector.BuildDataAdapter(Conn, "select * from CCBSummary", "CCBSummary")
            da.Update(ds)

            ' test to make sure record saved, if not  then save a clean record
            modCCBCalc.CheckforEmptyCCBSummaryRecord(mChildId, yw)


        Catch ex As Exception
            ' Transaction writes done before the failure are not rolled back; the flag only keeps
            ' the form open.
            mSaveFailed = True
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Prepares and validates every live transaction row before a save, returning False at the
    ''' first invalid row; rows already changed in the loop stay changed in ds.
    ''' </summary>
    Private Function CheckData() As Boolean

        For J As Integer = 0 To ds.Tables("Transactions").Rows.Count - 1

            Dim AutoCalcRow As Boolean = False
            Dim dr As DataRow

            dr = ds.Tables("Transactions").Rows(J)
            ' Fields of a deleted row cannot be read, so deleted rows are left for the adapter.
            If dr.RowState = DataRowState.Deleted Then Continue For

            ' String.Format turns DBNull into an empty string, so rows with no GUID get a new one
            ' here.
            If String.IsNullOrEmpty(String.Format("{0}", dr("TransactionsGUID"))) Then
                dr("TransactionsGUID") = Guid.NewGuid()
            End If
            dr("FamilyGUID") = FamilyGUID
            dr("ChildGUID") = ChildGUID

            ' Rows with a session but no session GUID take it from the keyed Sessions table; an
            ' unknown session leaves EntryGuid empty.
            If (Not String.IsNullOrEmpty(String.Format("{0}", dr("EntryId")))) AndAlso String.IsNullOrEmpty(String.Format("{0}", dr("EntryGuid"))) Then
                Dim key As String = String.Format("{0}", dr("EntryId"))
                Dim sessrow As DataRow = ds.Tables("Sessions").Rows.Find(key)
                If sessrow IsNot Nothing Then
                    dr("EntryGuid") = sessrow("SessionsGuid")
                End If
            End If
            dr("CentreGUID") = CentreGUID

            Dim msg As String

            ' Empty rows that were never filled in, and rows whose fee was cleared by Delete, are
            ' accepted as they are, so the first adapter update skips them and only SaveToDB's
            ' FeeGenerated copy reaches the stored row.
            If IsDBNull(dr("TransDate")) AndAlso dr("EmptyAdded") Then
                dr.AcceptChanges()

            ElseIf dr("EmptyAdded") AndAlso IsDBNull(dr("EntryID")) Then
                dr.AcceptChanges()

            ElseIf dr("FeeGenerated") = False Then
                dr.AcceptChanges()

            ElseIf Not dr("EmptyAdded") OrElse (dr("EmptyAdded") AndAlso Not IsDBNull(dr("EntryID"))) Then

                Dim TrDate As Date

                If IsDBNull(dr("TransDate")) Then
                    msg = "Invalid Date"
                    MsgBox(msg)
                    Return False
                End If
                TrDate = dr("TransDate")
                ' Day numbers start at Saturday: Sunday (0) becomes 1, Monday 2, Friday 6 and
                ' Saturday (6) becomes 0.
                dr("DayOfWeekNo") = (TrDate.DayOfWeek + 1) Mod 7

                ' Set Approval ID if not there
                dr("EnrolmentID") = DataEntryGenerator.GetEnrolmentID(mChildId, TrDate, toc)
                dr("CCBApprovalID") = DataEntryGenerator.GetApprovalID(toc)

                If dr.RowState = DataRowState.Added Then
                    dr("Comments") = "Manual Entry"
                End If
                ' re-set description if session name changed
                If NumCheck(dr("EntryID")) > 0 Then
                    Try
                        ' Could error if has a history record
                        dr("Description") = gblDBConnector.GetSQLValue("Select Classifications.Code & ' - ' & Sessions.Name as TransDesc From Sessions INNER JOIN Classifications ON Sessions.ClassID = Classifications.ID WHERE Sessions.ID = " & dr("EntryID"))
                    Catch
                        ' leave description as it was
                    End Try
                End If

                If CentreType = TypeOfCentre.Nanny Then
                    dr("SessionType") = "Nanny Std Hrs"
                End If

                ' Cessation of Care rows skip the presence and order checks for the times.
                If dr("SessionType").ToString <> "Cessation of Care" Then
                    If IsDBNull(dr("Arrival")) Then
                        msg = "Time In is invalid"
                        MsgBox(msg)
                        Return False
                    End If

                    If IsDBNull(dr("Departure")) Then
                        msg = "Time Out is invalid"
                        MsgBox(msg)
                        Return False
                    End If

                    ' Outside Nanny centres the times are compared by time of day, so equal times
                    ' pass with 0 hours but a departure earlier than arrival is rejected.
                    If CentreType <> TypeOfCentre.Nanny Then
                        If CDate(dr("Departure")).TimeOfDay < CDate(dr("Arrival")).TimeOfDay Then
                            msg = "Time Out must be after Time In"
                            MsgBox(msg)
                            Return False
                        End If
                    End If
                End If

                ' check  start and finish times the same as hours DB error check
                Dim SD, ED As Date
                Dim ts As TimeSpan

                ' Nanny rows use the full date and time, so overnight care counts; e.g. 20:00 one
                ' day to 06:00 the next is 10 hours, and Hours must hold 10.
                If CentreType = TypeOfCentre.Nanny Then
                    Dim dtstart As Date
                    Dim dtEnd As Date
                    Dim ts1 As TimeSpan

                    dtstart = CDate(dr("Arrival"))
                    dtEnd = CDate(dr("Departure"))

                    Dim c As Integer
                    c = DateTime.Compare(dtEnd.Date, dtstart.Date)
                    ts1 = dtEnd.TimeOfDay.Subtract(dtstart.TimeOfDay)
                    ts = dtEnd.Subtract(dtstart)

                    If dr("Hours") <> Math.Round(ts.TotalHours, 2) Then
                        msg = "Start and Finish Times Dont Equal Number of Hours"
                        MsgBox(msg)
                        Return False
                    End If
                Else

                    ' Hours must equal the time-of-day difference rounded to two places, e.g.
                    ' 08:30 to 15:15 needs 6.75; any conversion error is reported as the same
                    ' mismatch.
                    Try
                        SD = CDate(dr("Arrival"))
                        ED = CDate(dr("Departure"))

                        ts = ED.TimeOfDay.Subtract(SD.TimeOfDay)
                        If dr("Hours") <> Math.Round(ts.TotalHours, 2) Then
                            msg = "Start and Finish Times Dont Equal Number of Hours"
                            MsgBox(msg)
                            Return False
                        End If
                    Catch ex As Exception
                        msg = "Start and Finish Times Dont Equal Number of Hours"
                        MsgBox(msg)
                        Return False
                    End Try

                End If

                Dim isSessionISS As Boolean = False
                ' A session whose name contains ISS or FSF must have an ISS or FSF session type,
                ' e.g. session "ISS Morning" with type "Hrs" is rejected.
                If dr("Session").ToString.Contains("ISS") OrElse dr("Session").ToString.Contains("FSF") Then
                    isSessionISS = True
                End If
                If dr("SessionType").ToString.Contains("ISS") OrElse dr("SessionType").ToString.Contains("FSF") Then
                    AutoCalcRow = True
                End If

                If isSessionISS AndAlso (AutoCalcRow = False) Then
                    msg = "Invalid Session Type"
                    MsgBox(msg, vbExclamation, "ISS Session Found")
                    Return False
                End If


                ' Both additional absence types require a reason in AbsComments.
                If dr("SessionType").ToString = "Hrs Additional Absence" OrElse dr("SessionType").ToString = "Std Hrs Additional Absence" Then
                    If dr("AbsComments").ToString = "" Then
                        msg = "You Need to Select a Reason for Additional Absences"
                        MsgBox(msg, vbExclamation, "Hrs Additional Absence")
                        Return False
                    End If
                End If

                ' ISS and FSF session types need a case ID found for the row's own enrolment and
                ' date; none found fails the check, otherwise it is stored on the row.
                If AutoCalcRow Then
                    ' get the ISS case ID if appropriate
                    Dim ISSDate As Date = DateCheck(dr("TransDate"))
                    Dim EnrolmentID As String = dbNullCheck(dr("EnrolmentID"))
                    IsCaseID = DataEntryGenerator.GetISSCaseID(EnrolmentID, ISSDate)
                    If IsCaseID = "" Then
                        MsgBox("No Case ID was found for " & TrDate & " for this Type of care. " & vbCrLf & "Check Start / End Dates for your ISS Case IDs", MsgBoxStyle.Information)
                        Return False
                    Else
                        dr("ISCaseID") = IsCaseID
                    End If
                End If

                ' Chek Preschool hours and enrolment
                If Not IsDBNull(dr("PreSchoolHours")) AndAlso CDec(dr("PreSchoolHours")) > 0 Then
                    If IsDBNull(dr("PreschoolIndicator")) OrElse dbNullCheck(dr("PreschoolIndicator")) = "" Then
                        dr("PreschoolIndicator") = "Inhouse"
                    End If
                End If

                dr("FamilyID") = mFamilyID

            End If

        Next

        ' Reached only when every row passed, so callers may save.
        Return True

    End Function


    ''' <summary>
    ''' Closes without saving; edits held in ds are discarded with the form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clearing FeeGenerated is the delete: the full check-and-save then runs, so other pending
    ''' edits are saved too and any invalid row blocks it.
    ''' </summary>
    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        Dim gr As GridEXRow = GridEX1.GetRow
        If gr IsNot Nothing AndAlso gr.DataRow IsNot Nothing AndAlso TypeOf (gr.DataRow) Is DataRowView Then
            Dim dr As DataRow = CType(gr.DataRow, DataRowView).Row
            ' check  if entry changed in grid
            If IsDBNull(dr("TransDate")) AndAlso dr("EmptyAdded") Then
                Exit Sub
            ElseIf dr("EmptyAdded") AndAlso IsDBNull(dr("EntryID")) Then
                Exit Sub
            End If

            ' otherwise delete row
            dr("FeeGenerated") = False
            If CheckData() Then
                SaveToDB()
                If Not mSaveFailed Then Close()
            End If
        End If
    End Sub

    Private Sub btnDeleteAll_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteAll.Click
        ' Every row that is not an empty placeholder is marked first; save and close then run once.
        Dim RowMarked As Boolean = False
        For Each gr As GridEXRow In GridEX1.GetRows
            If gr IsNot Nothing AndAlso gr.DataRow IsNot Nothing AndAlso TypeOf (gr.DataRow) Is DataRowView Then
                Dim dr As DataRow = CType(gr.DataRow, DataRowView).Row
                ' check  if entry changed in grid
                If IsDBNull(dr("TransDate")) AndAlso dr("EmptyAdded") Then
                    Continue For
                End If
                If dr("EmptyAdded") AndAlso IsDBNull(dr("EntryID")) Then
                    Continue For
                End If

                ' otherwise delete row
                dr("FeeGenerated") = False
                RowMarked = True
            End If
        Next
        ' When no row was marked nothing is validated or saved and the form stays open.
        If RowMarked AndAlso CheckData() Then
            SaveToDB()
            If Not mSaveFailed Then Close()
        End If
    End Sub
    ''' <summary>
    ''' Ctrl+F10 reloads the estimate fields from the child's record; every key, including this one,
    ''' is still passed to the base class.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        If keyData = (Keys.Control Or Keys.F10) Then
            ' These values stay only when no child row is read; a found row overwrites them.
            txtEstimatedCCB.Text = 9
            txtNominatedHours.Text = 8
            Dim DBConn As IDbConnection = gblDBConnector.GetDbConnection
            Using dr As IDataReader = gblDBConnector.GetDataReader("Select * From Children Where ID = " & mChildId, DBConn)

            If dr.Read Then
                txtEstimatedCCB.Text = DecCheck(dr("EstimatedCCBPercentage"))
                txtNominatedHours.Text = DecCheck(dr("NominatedCCBHours"))
                ' The GCCB flag and both combo indexes are read as numbers and converted, so a
                ' non-zero value checks the box.
                chkEstimateGCCB.Checked = DecCheck(dr("EstimateGCCB"))
                chkHigherJetRate.Checked = BoolCheck(dr("HigherJetRate"))
                cmbExtendedHours.SelectedIndex = DecCheck(dr("ExtendedHoursReason"))
                cmbSpecialCCB.SelectedIndex = DecCheck(dr("CCBSpecialReason"))
                chkCCRless15.Checked = BoolCheck(dr("EstimateCCR"))
                chkCCR.Checked = BoolCheck(dr("EstimateCCR50"))
                chkSchoolAge.Checked = BoolCheck(dr("SchoolAge"))
                txtSiblingInOtherCare.Text = NumCheck(dr("SiblingsInOtherCare"))
                chkHigherJetRate.Checked = BoolCheck(dr("HigherJetRate"))
            End If
            End Using
        End If

        ' Return to base class for processing
        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function
    ''' <summary>
    ''' Replaces the week's EntryType 2 rows for this care type with one row per session of the
    ''' attendance recorded in the summary.
    ''' </summary>
    Private Sub butSyncWithCCMS_Click(sender As System.Object, e As System.EventArgs) Handles butSyncWithCCMS.Click


        Dim ChildFamilyID As Integer
        Dim sSQL As String = ""
        Dim sUpdateSQL As String = ""
        Dim WorkDate As Date
        Dim Day As Integer
        Dim db As New OleDb.OleDbConnection(gblConnectionString)

        ' Delete transactions with bookings 
        Try
            db.Open()

            ' The delete is committed on its own before any insert, so a failed insert leaves the
            ' week with fewer rows.
            sUpdateSQL = "Delete From Transactions Where  ChildID = " & mChildId & " and EntryType = 2 and YearWeek = ? and TOC = " & toc
            Dim Command As OleDb.OleDbCommand = New OleDb.OleDbCommand(sUpdateSQL, db)
            Command.Parameters.AddWithValue("YearWeek", yw)
            Command.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, , "Delete Transactions Failed")
            Exit Sub
        End Try

        ' Get attendance ID used for the selected week

        sSQL = " SELECT Children.Surname, Children.FirstName, Children.ID AS ChildsID, Children.FamilyID, " & _
                "  CCMSEnrolments.FaCSIAEnrolmentID,  CCMSAttendance.FaCSIAAttendanceID, CCMSAttendance.CCBType, " & _
                "CCMSAttendance.CCBPercentage, CCMSAttendance.CCBLDCPartTimeRate,  CCMSAttendance.CCBApprovalId,  " & _
                "CCMSSessions.SessionDate,      CCMSSessions.SessionType,    CCMSSessions.SessionHours, " & _
                " CCMSSessions.SessionStartTime, CCMSSessions.SessionEndTime, CCMSSessions.AttendedHours, " & _
                " CCMSSessions.FeeCharged,  CCMSSessions.TimeIn1,          CCMSSessions.TimeOut1,  " & _
                " CCMSSessions.TimeIn2,          CCMSSessions.TimeOut2,  CCMSSessions.JFASession,       CCMSSessions.AdditionalAbsenceReason " & _
                " FROM ((CCMSAttendance INNER JOIN CCMSSessions ON CCMSAttendance.FaCSIAAttendanceID = CCMSSessions.AttendanceID) INNER JOIN CCMSEnrolments ON CCMSAttendance.FaCSIAEnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID " & _
                " Where Children.ID = " & mChildId & " and CCMSAttendance.FaCSIAAttendanceID = '" & Replace(mAttendanceID, "'", "''") & "'" & _
                " ORDER BY Children.Surname, Children.FirstName, CCMSSessions.SessionDate "


        Dim dt As DataTable = gblDBConnector.GetDataTable(sSQL)
        For Each dr As DataRow In dt.Rows
            ' Same Saturday-based day numbering as CheckData.
            Day = (DateCheck(dr("SessionDate")).DayOfWeek + 1) Mod 7

            ' Lets the window repaint while each session is inserted.
            Call System.Windows.Forms.Application.DoEvents()

            ' Get Year Week of session date
            Dim yearweek As String
            Try
                yearweek = clsYearWeekDates.GetYWFromDate(DateCheck(dr("SessionDate")))
                ' The insert is built as SQL text, so every string value is quoted with its
                ' apostrophes doubled before being added.
                sSQL = "insert into Transactions ({0}) Values ({1})"
                MakeSql(sSQL, "ChildID", dr("ChildsID"), False, True)
                MakeSql(sSQL, "FamilyID", dr("FamilyID"), False, False)
                MakeSql(sSQL, "YearWeek", "'" & Replace(yw, "'", "''") & "'", False, False)
                MakeSql(sSQL, "EntryType", "2", False, False)
                MakeSql(sSQL, "Amount", DecCheck(dr("FeeCharged")), False, False)
                MakeSql(sSQL, "DayOfWeekNo", Day, False, False)
                MakeSql(sSQL, "TransDate", DateCheckDB(dr("SessionDate"), True, False), False, False)
                MakeSql(sSQL, "Hours", ReturnStringAsHours(dr("SessionHours").ToString), False, False)
                MakeSql(sSQL, "Arrival", "'" & DateCheck(dr("SessionStartTime")).ToString("HH:mm:ss") & "'", False, False)
                MakeSql(sSQL, "Departure", "'" & DateCheck(dr("SessionEndTime")).ToString("HH:mm:ss") & "'", False, False)

                MakeSql(sSQL, "SessionType", "'" & Replace(dr("SessionType").ToString, "'", "''") & "'", False, False)
                MakeSql(sSQL, "AbsComments", "'" & Replace(dr("AdditionalAbsenceReason").ToString, "'", "''") & "'", False, False)
                ' Flags come from the CCMS session: Jet when JFASession is Y, Special when the CCB
                ' type is SCCB, Absent when the session type is HRS ABSENCE in any letter case.
                If dr("JFASession").ToString = "Y" Then
                    MakeSql(sSQL, "Jet", "True", False, False)
                Else
                    MakeSql(sSQL, "Jet", "False", False, False)
                End If

                If UCase(dr("CCBType").ToString) = "SCCB" Then
                    MakeSql(sSQL, "Special", "True", False, False)
                Else
                    MakeSql(sSQL, "Special", "False", False, False)
                End If
                If UCase(dr("SessionType").ToString) = "HRS ABSENCE" Then
                    MakeSql(sSQL, "Absent", "True", False, False)
                Else
                    MakeSql(sSQL, "Absent", "False", False, False)
                End If
                MakeSql(sSQL, "AbsCounted", "false", False, False)

                MakeSql(sSQL, "Description", "'Session Fee'", False, False)
                MakeSql(sSQL, "AutoGenerated", "False", False, False)
                MakeSql(sSQL, "FeeGenerated", "True", False, False)
                MakeSql(sSQL, "CCBPercent", DecCheck(dr("CCBPercentage")), False, False)
                MakeSql(sSQL, "CCB", "true", False, False)
                MakeSql(sSQL, "PartTimePercent", DecCheck(dr("CCBLDCPartTimeRate")), False, False)
                MakeSql(sSQL, "BF", "0", False, False)
                MakeSql(sSQL, "CF", "0", False, False)
                MakeSql(sSQL, "TOC", toc, False, False)
                MakeSql(sSQL, "AttendanceID", "'" & Replace(dr("FaCSIAAttendanceID").ToString, "'", "''") & "'", False, False)
                MakeSql(sSQL, "EnrolmentID", "'" & Replace(dr("FaCSIAEnrolmentID").ToString, "'", "''") & "'", False, False)
                MakeSql(sSQL, "CCBApprovalID", "'" & Replace(dr("CCBApprovalId").ToString, "'", "''") & "'", False, False)

                CleanSql(sSQL)

                Dim Command As OleDb.OleDbCommand = New OleDb.OleDbCommand(sSQL, db)
                Command.ExecuteNonQuery()

            Catch ex As Exception
                db.Close()
                Throw
            End Try
        Next
        db.Close()

    End Sub

    ''' <summary>
    ''' Deletes the week's EntryType 2 rows whose EntryID is below 1, sets the rest to this care
    ''' type and session type Hrs, then runs the normal check-and-save.
    ''' </summary>
    Private Sub butTempFix_Click(sender As System.Object, e As System.EventArgs) Handles butTempFix.Click

        Dim sSQL As String = ""
        Dim sUpdateSQL As String = ""
        Dim db As New OleDb.OleDbConnection(gblConnectionString)

        ' Delete transactions with bookings 
        Try
            db.Open()

            sUpdateSQL = "Delete From Transactions Where  ChildID = " & mChildId & " and EntryType = 2 and YearWeek = ? and EntryID < 1 "
            Dim Command As OleDb.OleDbCommand = New OleDb.OleDbCommand(sUpdateSQL, db)
            Command.Parameters.AddWithValue("YearWeek", yw)
            Command.ExecuteNonQuery()

            sUpdateSQL = "Update Transactions Set  TOC = " & toc & ", SessionType = 'Hrs' Where  ChildID = " & mChildId & " and EntryType = 2 and YearWeek = ?"
            Command = New OleDb.OleDbCommand(sUpdateSQL, db)
            Command.Parameters.AddWithValue("YearWeek", yw)
            Command.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, , "Fix Transactions Failed")
            Exit Sub
        Finally
            db.Dispose()
        End Try

        If CheckData() Then
            SaveToDB()
            If Not mSaveFailed Then Close()
        End If

    End Sub

    ''' <summary>
    ''' Same save sequence as SaveToDB, except the second pass deletes stored rows instead of
    ''' copying FeeGenerated, and failures only show a message without setting mSaveFailed.
    ''' </summary>
    Private Sub Save_Org()

        Try

            Dim sSQL As String = "Select * from Transactions"
            Dim Conn As System.Data.IDbConnection = gblDBConnector.GetDbConnection

            ' Setup Table adapter and use it to save to DB
            Dim da As System.Data.OleDb.OleDbDataAdapter = _
                gblDBConnector.BuildDataAdapter(Conn, sSQL, "Transactions")
            da.Update(ds)


            ' delete any rows or partial rows from DB where the transactions chign in grid not done. TransDate = #12:00:00 AM#
            Dim WorkDate As Date
            ' Delete any blank rows from Transaction table
            WorkDate = Nothing
            Using cn As New OleDb.OleDbConnection(gblConnectionString)
                Using weeklyAdapter As New OleDb.OleDbDataAdapter("Select * from Transactions Where ChildID = " & mChildId & " and YearWeek = ?  and EntryType = 2 Order By TransDate, EntryID, FeeGenerated ", cn)
                    weeklyAdapter.SelectCommand.Parameters.AddWithValue("YearWeek", yw)

                    Using cb As New OleDb.OleDbCommandBuilder(weeklyAdapter)
                        Using ds1 As New DataSet()
                            weeklyAdapter.Fill(ds1, "WeeklyBookings")
                            Using dt As DataTable = ds1.Tables("WeeklyBookings")
                                Dim Ctr As Integer = 0
                                Dim Del As Boolean = False

                                ' The counter moves only when no delete happens; a deleted row
                                ' stays in the collection as Deleted, is skipped on the next pass,
                                ' and then the counter moves on.
                                While (Ctr < dt.Rows.Count)

                                    If dt.Rows(Ctr).RowState <> DataRowState.Deleted Then


                                        If DateCheck(dt.Rows(Ctr)("TransDate")) = Nothing Then
                                            Del = True
                                        End If

                                        ' Rows come sorted by date, entry and FeeGenerated, so a
                                        ' second row for a kept date with FeeGenerated False is
                                        ' deleted, e.g. two Monday rows where the second has
                                        ' FeeGenerated False.
                                        If dt.Rows(Ctr)("TransDate") = WorkDate And dt.Rows(Ctr)("FeeGenerated") = False Then
                                            Del = True
                                        Else
                                            WorkDate = dt.Rows(Ctr)("TransDate")

                                            NumCheck(dt.Rows(Ctr)("EntryID"))

                                        End If

                                        ' check session type filled in
                                        If dbNullCheck(dt.Rows(Ctr)("SessionType")) = "" And Not CentreType = TypeOfCentre.Occasional Then
                                            Del = True
                                        End If

                                        ' check TOC set
                                        If dbNullCheck(dt.Rows(Ctr)("TOC")) = "" Then
                                            Del = True
                                        End If
                                    End If

                                    If Del = True Then
                                        dt.Rows(Ctr).Delete()
                                        Del = False
                                    Else
                                        Ctr += 1

                                    End If

                                End While
                            End Using
                            ' Sends the deletions collected above to the database.
                            weeklyAdapter.Update(ds1, "WeeklyBookings")
                        End Using


                    End Using
                End Using

            End Using

            If summRow.RowState = DataRowState.Detached Then
                summRow("FamilyID") = mFamilyID
                ds.Tables("CCBSummary").Rows.Add(summRow)
            Else
                If summRow("FamilyID") <> mFamilyID Then
                    MsgBox("Family ID Error Fixed", , "Record Updated")
                    summRow("FamilyID") = mFamilyID
                End If
            End If
            ' Update Summary row with data from screen and DataGrid
            summRow("SchoolAge") = chkSchoolAge.Checked
            summRow("SchoolAge") = chkSchoolAge.Checked
            summRow("SiblingsInOtherCare") = NumCheck(txtSiblingInOtherCare.Text)
            summRow("EstimateCCR") = chkCCRless15.Checked
            summRow("EstimateCCR50") = chkCCR.Checked
            summRow("EstimateGCCB") = chkEstimateGCCB.Checked
            summRow("HigherJetRate") = chkHigherJetRate.Checked
            summRow("CCBPercentage") = Val(txtEstimatedCCB.Text)
            If cmbExtendedHours.SelectedIndex >= 0 Then
                summRow("ExtendedHoursReason") = cmbExtendedHours.SelectedIndex
            Else
                summRow("ExtendedHoursReason") = System.DBNull.Value
            End If
            If cmbSpecialCCB.SelectedIndex >= 0 Then
                summRow("CCBSpecialReason") = cmbSpecialCCB.SelectedIndex
            Else
                summRow("CCBSpecialReason") = System.DBNull.Value
            End If
            summRow("NominatedCCBHours") = Val(txtNominatedHours.Text)

            modCCBCalc.SummariseTransactions(yw, mChildId, mFamilyID, summRow)

            modCCBCalc.CalculateCCB(summRow)
            modCCBCalc.CalculatePaymentDue(summRow)

            If CentreType = TypeOfCentre.LongDayCare Then
                modCCBCalc.CreateFeeReliefTransactions(summRow, "LDC")
            End If

            If CentreType = TypeOfCentre.Nanny Then
                modCCBCalc.CreateFeeReliefTransactions(summRow, "NANNY")
            End If

            If CentreType = TypeOfCentre.FamilyDayCare Then
                modCCBCalc.CreateFeeReliefTransactions(summRow, "FDC")
            End If

            If CentreType = TypeOfCentre.OSHC Then
                ' Create OSHC Transactions if toc = BSC or ASC or VAC
                modCCBCalc.CreateFeeReliefTransactions(summRow, "BSC")
                modCCBCalc.CreateFeeReliefTransactions(summRow, "ASC")
                modCCBCalc.CreateFeeReliefTransactions(summRow, "VAC")
            End If


            Dim da1 As New OleDb.OleDbDataAdapter("Select * From CCBSummary", gblDBConnector.GetConnectionString)
            Dim cb1 As New OleDb.OleDbCommandBuilder(da1)
            Dim ds11 As New DataSet
            da1.FillSchema(ds11, SchemaType.Source)
            Dim dr11 As DataRow = ds11.Tables(0).NewRow()
            dr11("ChildID") = summRow("ChildID")

            da = gblDBConnector.BuildDataAdapter(Conn, "select * from CCBSummary", "CCBSummary")
            da.Update(ds)

            ' test to make sure record saved, if not  then save a clean record
            modCCBCalc.CheckforEmptyCCBSummaryRecord(mChildId, yw)


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
