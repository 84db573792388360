' Loads, edits, validates and saves a child record and its related tables (families, enrolments,
' immunisations, school transport, waiting-list days) through one shared DataSet `ds` and the
' current child row `dr`. LoadData fills the lookup tables and combos and then hands off to the
' per-child loaders, which replace their own tables by name. OnClosing, ValidateRecord and
' SaveToDB run in order, gated by the text in FormStatus. ValidateRecord copies the screen into
' `dr`. SaveToDB pushes every changed table to the database through data adapters and then accepts
' all changes.
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports Janus.Data
Imports Janus.Windows.GridEX
Imports KindyManager.Services
Imports Serilog

Partial Public Class frmChildren
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)
        ' Cancel is set to True before the base call, so the Closing event sees a cancelled close;
        ' the close only goes ahead where a later branch sets Cancel back to False.
        e.Cancel = True
        MyBase.OnClosing(e)

        ' Tell the user if any changes they have made haven't yet been saved in the database.
        Try
            If FormStatus = "Changed" Then
                ' -1 means "allow close"; it stays -1 when the user answers No, so unsaved changes
                ' are dropped and the form closes.
                CancelRow = -1
                If MsgBox("Do you want to save the changes?", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then
                    ' ValidateRecord only does work while FormStatus is "Validating", so this
                    ' assignment must come before the call.
                    FormStatus = "Validating"
                    If ValidateRecord() Then
                        ' SaveToDB runs because "Saving" differs from its re-entry guard value
                        ' "Saving in Progress".
                        FormStatus = "Saving"
                        SaveToDB()
                        FormStatus = "Saved"
                    Else
                        ' Zero keeps Cancel True, so a failed validation leaves the form open for
                        ' the user to correct the record.
                        CancelRow = 0
                    End If
                End If
                ' Reset whatever the outcome, so a second close attempt after a failed validation
                ' closes without asking again.
                FormStatus = "Unchanged"
                If CancelRow <> 0 Then
                    e.Cancel = False
                End If
            Else
                e.Cancel = False
            End If
        Catch ex As Exception
            ' Any error lets the form close after the message, so changes not yet written are
            ' lost.
            e.Cancel = False
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds every table in `ds` from scratch, binds the combos and grids, and leaves `dr` on a
    ''' blank placeholder child row ready for a new entry.
    ''' </summary>
    Private Sub LoadData()
        Dim dtTemp As DataTable
        Dim dtPriority As DataTable
        Dim rwTemp As DataRow
        Dim rwPriority As DataRow
        Dim dtSchools As DataTable
        Dim rwSchools As DataRow

        ' One visible child without a family is tolerated; two or more stop the load before `ds`
        ' is cleared, so the previous tables stay in place.
        If gblDBConnector.GetSQLValue("Select Count(ID) From Children Where FamilyGUID Is Null And Visible = True ") > 1 Then
            MsgBox("File Cleanup Required")
            Exit Sub
        End If

        ' Clearing first is needed because re-adding a table whose name is already in the DataSet
        ' throws.
        ds.Tables.Clear()
        dtChildren = gblDBConnector.GetDataTable("Select Surname + ' ' + FirstName as ChildName, Children.* from Children Where Visible = True order by Surname,FirstName ")
        dtChildren.TableName = "Children"
        ds.Tables.Add(dtChildren)

        ' Only enrolments with a non-empty EnrolmentId are kept; FullEnrolmentId joins the id and
        ' occurrence, e.g. "E1" with occurrence 2 gives "E1 ( 2 )".
        Dim dtEnrolments As DataTable = gblDBConnector.GetDataTable("Select *, IIf(arrangementEndDate, arrangementEndDate, enrolmentEndDate) as arrangementEndDate2, enrolmentId & ' ( ' & occurrenceNumber & ' )' as FullEnrolmentId From CCSEnrolments Where IIf(EnrolmentId is null, 0, len(EnrolmentId)) > 0  Order By createdDateTime ")
        dtEnrolments.TableName = "Enrolments"
        ds.Tables.Add(dtEnrolments)

        dtTemp = gblDBConnector.GetDataTable("select GuardiansSurname + ' ' + GuardiansFirstName  as GuardianName, FamilyGuid, ID from Families where Visible = " & gblDBConnector.GetBool(True) & " order by GuardiansSurname,GuardiansFirstName")
        dtTemp.TableName = "Families"
        ds.Tables.Add(dtTemp)
        ' A blank row at index 0 gives the combo an empty choice; AcceptChanges keeps it Unchanged
        ' so it is never treated as a new family.
        rwTemp = dtTemp.NewRow
        rwTemp.Item("GuardianName") = ""
        dtTemp.Rows.InsertAt(rwTemp, 0)
        rwTemp.AcceptChanges()

        cmbFamily.DataSource = dtTemp
        cmbFamily.DisplayMember = "GuardianName"
        cmbFamily.ValueMember = "FamilyGUID"

        Dim dtPriorities = gblDBConnector.GetDataTable("Select * From Classifications ")
        dtPriority = gblDBConnector.GetDataTable("SELECT ClassificationsGuid, Name as PriorityName FROM Classifications WHERE TypeID = " & TypeOfClassification.WaitingListPriorityType & " ORDER BY Code")
        dtPriority.TableName = "Priorities"
        ds.Tables.Add(dtPriority)
        ' Its ClassificationsGuid stays DBNull, which is what SelectedValue returns when the blank
        ' priority is picked.
        rwPriority = dtPriority.NewRow
        rwPriority.Item("PriorityName") = ""
        dtPriority.Rows.InsertAt(rwPriority, 0)
        rwPriority.AcceptChanges()

        cmbPriority.DataSource = dtPriority
        cmbPriority.DisplayMember = "PriorityName"
        cmbPriority.ValueMember = "ClassificationsGuid"

        dtSchools = gblDBConnector.GetDataTable("SELECT ClassificationsGuid, Name FROM Classifications WHERE TypeID = " & TypeOfClassification.SchoolsType & " ORDER BY Name")
        dtSchools.TableName = "Schools"
        ds.Tables.Add(dtSchools)
        rwSchools = dtSchools.NewRow
        rwSchools.Item("Name") = ""
        dtSchools.Rows.InsertAt(rwSchools, 0)
        rwSchools.AcceptChanges()

        cmbSchool.DataSource = dtSchools
        cmbSchool.DisplayMember = "Name"
        cmbSchool.ValueMember = "ClassificationsGuid"
        ' The count includes the blank row, so 0 schools gives 1 row and hides the school
        ' controls; 1 school gives 2 rows and shows them.
        blnDisplaySchools = (dtSchools.Rows.Count > 1)
        cmbSchool.Visible = blnDisplaySchools
        lblSchool.Visible = blnDisplaySchools

        DirectCast(grdBookings.DropDowns("DropDownSchools"), GridEX).SetDataBinding(ds, dtSchools.TableName)
        DirectCast(grdBookings.DropDowns("DropDownSchools"), GridEX).AutoSizeColumns()

        ' Marks every loaded row Unchanged so only later user edits reach the adapters in
        ' SaveToDB.
        ds.AcceptChanges()

        ' The placeholder child row stays Unchanged with no ChildrenGuid until ValidateRecord
        ' calls SetAdded on it, so an untouched blank row is never inserted.
        dr = dtChildren.NewRow
        dr.Item("ID") = DBNull.Value
        dr.Item("ChildName") = ""
        dr.Item("Visible") = True
        dtChildren.Rows.InsertAt(dr, 0)
        dr.AcceptChanges()

        DataGridView1.AutoGenerateColumns = False
        DataGridView1.DataSource = dtChildren

        DataGridView3.AutoGenerateColumns = False

        gdxImmunisations.RootTable.Columns("ImmStatus").ValueList.Clear()
        gdxImmunisations.RootTable.Columns("ImmStatus").ValueList.Add(" ", " ")
        gdxImmunisations.RootTable.Columns("ImmStatus").ValueList.Add("Yes", "Yes")
        gdxImmunisations.RootTable.Columns("ImmStatus").ValueList.Add("N/A", "N/A")

        ' `dr` is the new blank row here, so both boxes start empty.
        txtEstimatedPercentage.Text = $"{dr?("ChildEstimatedPercentage")}"
        txtEstimatedHours.Text = $"{dr?("ChildEstimatedHours")}"

        ' School Transport
        Dim dtTransport As DataTable = gblDBConnector.GetDataTable("Select * From SchoolTransport ")
        ' This unfiltered table is removed and replaced by the per-child table straight away in
        ' LoadTransportGrid.
        dtTransport.TableName = "SchoolTransport"
        ds.Tables.Add(dtTransport)
        LoadTransportGrid()

        LoadReligionsList()

        ' The waiting-list query filters on gblChildGuid, so it is skipped when no child is
        ' selected.
        If gblChildGuid <> Guid.Empty Then
            LoadWaitingListData()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the SchoolTransport table with the rows for gblChildGuid and binds the bookings
    ''' grid to that same table instance, so grid edits land in `ds` and are saved by SaveToDB.
    ''' </summary>
    Private Sub LoadTransportGrid()
        If ds.Tables.Contains("SchoolTransport") Then
            ds.Tables.Remove("SchoolTransport")
        End If
        Dim dtTransport As DataTable = gblDBConnector.GetDataTable("Select * From SchoolTransport Where ChildGuid = '" & gblChildGuid.ToString & "'")
        dtTransport.TableName = "SchoolTransport"
        ds.Tables.Add(dtTransport)
        grdBookings.DataSource = dtTransport
    End Sub


    ''' <summary>
    ''' Appends a booking with every AM/PM day unticked; the row is in the Added state in the table
    ''' the grid shows, so it appears at once and is inserted on the next save.
    ''' </summary>
    Private Sub btnBookingInsert_Click(sender As Object, e As EventArgs) Handles btnBookingInsert.Click
        Dim rwTransport As DataRow
        ' Add a new Row to the Data Table
        If ds.Tables.Contains("SchoolTransport") Then
            rwTransport = ds.Tables("SchoolTransport").NewRow
            rwTransport.Item("ChildGuid") = gblChildGuid
            rwTransport("CentreGuid") = clsCentreDetails.CentreGUID
            rwTransport.Item("SchoolTransportGuid") = Guid.NewGuid.ToString
            ' Names longer than 50 characters go through SubStringToMaximumLength with a limit of
            ' 50.
            rwTransport.Item("Childsname") = SubStringToMaximumLength(Trim(txtChildSurname.Text) & " " & Trim(txtChildFirstname.Text), 50)
            rwTransport.Item("AMMon") = False
            rwTransport.Item("AMTue") = False
            rwTransport.Item("AMWed") = False
            rwTransport.Item("AMThu") = False
            rwTransport.Item("AMFri") = False
            rwTransport.Item("PMMon") = False
            rwTransport.Item("PMTue") = False
            rwTransport.Item("PMWed") = False
            rwTransport.Item("PMThu") = False
            rwTransport.Item("PMFri") = False
            rwTransport.Item("ModifiedOn") = Now()
            rwTransport.Item("ModifiedBy") = SubStringToMaximumLength(Trim(clsCentreDetails.KMLoginFirstName) & " " & Trim(clsCentreDetails.KMLoginLastName), 50)
            ds.Tables("SchoolTransport").Rows.Add(rwTransport)
        End If
    End Sub


    ''' <summary>
    ''' Shows one row per visible immunisation type for the child: stored rows come from the
    ''' database and any missing type gets a new row.
    ''' </summary>
    Private Sub LoadImmunisationData(ChildGuid As Guid, ChildAgeInMonths As Integer)
        ' Function to Populate Immunisations on Form 
        Dim RowCount As Integer = 0
        Dim blnMakeNewRow As Boolean = False
        Dim strSQL As String
        Dim dtImms As DataTable
        Dim dtImmsList As DataTable

        ' The type list is fetched once and kept until LoadData clears `ds`; Child_Immunisations
        ' is reloaded on every call.
        If ds.Tables.Contains("ImmunisationsList") = False Then
            dtImmsList = gblDBConnector.GetDataTable("SELECT * FROM Classifications WHERE TypeID = " & TypeOfClassification.ImmunisationType & " and Visible = True ORDER BY Code")
            dtImmsList.TableName = "ImmunisationsList"
            ds.Tables.Add(dtImmsList)

        End If

        strSQL = "  SELECT  CI.*, " &
            "          C.Name, C.Visible, C.Text1 as Age, C.Code   " &
            "FROM    Child_Immunisations As CI " &
            "INNER JOIN Classifications As C " &
            "ON CI.ClassificationGuid = C.ClassificationsGUID " &
        $" WHERE  CI.ChildGuid = '{ChildGuid.ToString}' And C.Visible=True "
        dtImms = gblDBConnector.GetDataTable(strSQL)
        dtImms.TableName = "Child_Immunisations"
        ' Removed by name before adding, because the DataSet refuses duplicate table names.
        If ds.Tables.Contains("Child_Immunisations") = True Then
            ds.Tables.Remove("Child_Immunisations")
        End If
        ds.Tables.Add(dtImms)
        RowCount = dtImms.Rows.Count

        ' This `dr` is a loop-local variable, so the form's current child row is not touched. E.g.
        ' with 3 types and stored rows for 1, the loop adds 2 rows.
        For Each dr As DataRow In ds.Tables("ImmunisationsList").Rows
            ' With no stored rows every type needs a new row, so the Select lookup is skipped.
            If RowCount = 0 Then
                blnMakeNewRow = True
            Else
                If dtImms.Select("ClassificationGuid = '" & dr.Item("ClassificationsGuid") & "'").Length = 0 Then
                    blnMakeNewRow = True
                Else
                    blnMakeNewRow = False
                End If
            End If
            If blnMakeNewRow = True Then
                Dim rwImm As DataRow
                rwImm = dtImms.NewRow
                rwImm.Item("ChildGuid") = ChildGuid.ToString
                rwImm.Item("ClassificationGuid") = dr.Item("ClassificationsGuid")
                rwImm.Item("Code") = dr.Item("Code")
                rwImm.Item("Name") = dr.Item("Name")
                rwImm.Item("Age") = dr.Item("Text1")
                ' The added rows stay in the Added state, so SaveToDB inserts them even if the
                ' user never edits them.
                dtImms.Rows.Add(rwImm)
            End If
        Next

        gdxImmunisations.DataSource = dtImms
        txtImmWarning.Visible = False
        gdxImmunisations.Refresh()

        LoadImmunisationEmailLog(ChildGuid.ToString)
    End Sub

    ''' <summary>
    ''' The log goes into a new local DataSet rather than the form's `ds`, so SaveToDB never writes
    ''' it back; single quotes are doubled for the SQL literal.
    ''' </summary>
    Private Sub LoadImmunisationEmailLog(ChildGuid As String)
        Dim dtImmsLog = gblDBConnector.GetDataTable($"Select * From ImmunisationLog Where ChildrenGuid = '{ChildGuid.ToString.Replace("'", "''")}' " & " Order By DateTimeSent")
        dtImmsLog.TableName = "dtImmLog"
        Dim ds = New DataSet
        ds.Tables.Add(dtImmsLog)
        gdxImmLog.DataMember = "dtImmLog"
        gdxImmLog.DataSource = ds.Tables("dtImmLog")
    End Sub

    ''' <summary>
    ''' Maps the centre type to the type used for the session list, e.g. FamilyDayCare loads the
    ''' GroupFamilyDayCare list; types not listed leave the column unchanged.
    ''' </summary>
    Public Shared Sub LoadSessionTypeCombo(toc As TypeOfCentre, column As GridEXColumn)
        Select Case toc
            Case TypeOfCentre.FamilyDayCare : DataEntryGenerator.LoadSessionTypeCombo(TypeOfCentre.GroupFamilyDayCare, column)
            Case TypeOfCentre.LongDayCare : DataEntryGenerator.LoadSessionTypeCombo(TypeOfCentre.LongDayCare, column)
            Case TypeOfCentre.Occasional : DataEntryGenerator.LoadSessionTypeCombo(TypeOfCentre.Nanny, column)
            Case TypeOfCentre.OSHC : DataEntryGenerator.LoadSessionTypeCombo(TypeOfCentre.OSHC, column)
            Case TypeOfCentre.PreSchool : DataEntryGenerator.LoadSessionTypeCombo(TypeOfCentre.Kindergarten, column)
        End Select
    End Sub

    Private Sub SetFieldSizes()
        txtChildSurname.MaxLength = 20
        txtChildFirstname.MaxLength = 20
        txtCRN.MaxLength = 20
        ' Ten characters fits the dd/MM/yyyy date format named in the validation message.
        txtDOB.MaxLength = 10
        txtDateApplied.MaxLength = 10
        txtDateRequired.MaxLength = 10
    End Sub

    ''' <summary>
    ''' Loads the child's waiting-list days and adds two display-only columns, DayName and TOC, that
    ''' are computed per row.
    ''' </summary>
    Private Sub LoadWaitingListData()
        Dim dr As DataRow
        Dim lngDayNumber As Long

        ' Dropped first, so if the query returns no columns the grid is left without a WaitingList
        ' table.
        If ds.Tables.Contains("WaitingList") Then
            ds.Tables.Remove("WaitingList")
        End If
        DataGridView3.AutoGenerateColumns = False
        strSQL = "Select wld.WaitingListDaysGuid, wld.ChildGuid, wld.ChildID, wld.DayNumber, wld.SessionGuid, " &
            "sess.Hours, sess.Cost, sess.Start, sess.Finish, cl.Name + '/' + sess.Name AS ClassSessionName, cl.TypeOfCare " &
            "FROM WaitingListDays wld, Sessions sess, Classifications cl " &
            "WHERE wld.SessionGuid = sess.SessionsGuid " &
            "AND sess.ClassGuid = cl.ClassificationsGuid " &
            "AND cl.TypeID = " & TypeOfClassification.ClassType & " AND wld.ExistingChild = True " &
            "AND wld.ChildGuid = '" & gblChildGuid.ToString & "' ORDER BY wld.DayNumber "
        dtWaitingList = gblDBConnector.GetDataTable(strSQL)
        dtWaitingList.TableName = "WaitingList"
        If dtWaitingList.Columns.Count > 0 Then
            dtWaitingList.Columns.Add("DayName")
            dtWaitingList.Columns.Add("TOC")
            For Each dr In dtWaitingList.Rows
                dr.BeginEdit()
                lngDayNumber = NumCheck(dr.Item("DayNumber"))
                ' Day numbers follow 0 = Sunday up to 6 = Saturday, e.g. 3 gives "Wednesday";
                ' anything else gives an empty name.
                Select Case lngDayNumber
                    Case 0 : dr.Item("DayName") = "Sunday"
                    Case 1 : dr.Item("DayName") = "Monday"
                    Case 2 : dr.Item("DayName") = "Tuesday"
                    Case 3 : dr.Item("DayName") = "Wednesday"
                    Case 4 : dr.Item("DayName") = "Thursday"
                    Case 5 : dr.Item("DayName") = "Friday"
                    Case 6 : dr.Item("DayName") = "Saturday"
                    Case Else : dr.Item("DayName") = ""
                End Select
                ' An empty TypeOfCare is shown as "LDC", the same as an explicit long day care
                ' value.
                If Len("" & dr.Item("TypeOfCare")) = 0 Then
                    dr.Item("TOC") = "LDC"
                Else
                    Select Case NumCheck(dr.Item("TypeOfCare"))
                        Case TypeOfCare.LongDayCare : dr.Item("TOC") = "LDC"
                        Case TypeOfCare.BSC : dr.Item("TOC") = "BSC"
                        Case TypeOfCare.ASC : dr.Item("TOC") = "ASC"
                        Case TypeOfCare.VAC : dr.Item("TOC") = "VC"
                        Case Else : dr.Item("TOC") = ""
                    End Select
                End If
                ' Ends the edit and keeps the row Unchanged, so filling the display columns does
                ' not mark it as modified.
                dr.AcceptChanges()
            Next
            ds.Tables.Add(dtWaitingList)
            DataGridView3.AutoGenerateColumns = False
            DataGridView3.DataSource = ds.Tables("WaitingList")
        End If

    End Sub


    ''' <summary>
    ''' Copies the screen into `dr` and returns False only for a missing family or a duplicate name.
    ''' An unparsable date only shows a warning and leaves the column at its previous value.
    ''' </summary>
    Private Function ValidateRecord() As Boolean
        ' This function checks the information on the screen, tells the user what is wrong
        ' and returns False if the data is not acceptable
        Dim Valid As TriState = TriState.True
        Dim strChildGuid As String
        ' Any FormStatus other than "Validating" skips all checks, and the function returns True.
        Select Case FormStatus
            Case "Validating"
                strChildGuid = ""
                ' Confirm that a Family is selected
                If Trim(cmbFamily.Text) = "" Then
                    MsgBox("Every Child Must Belong to a Family ", , "No Family Selected")
                    Valid = TriState.False
                Else
                    ' The blank placeholder row has no ChildrenGuid and is Unchanged; SetAdded
                    ' makes the adapter insert it as a new child.
                    If String.IsNullOrEmpty($"{dr("ChildrenGuid")}") AndAlso dr.RowState = DataRowState.Unchanged Then
                        dr.SetAdded()
                    Else
                        ' For an existing child its own guid is passed to the duplicate check; a
                        ' new child passes an empty string.
                        strChildGuid = $"{dr("ChildrenGuid")}"
                    End If

                    'If row is added or modified
                    If NameAlreadyExists(strChildGuid, txtChildFirstname.Text, txtChildSurname.Text) Then
                        MsgBox("There is already a '" & txtChildFirstname.Text & " " & txtChildSurname.Text & "' in the system.", , "Duplicate Child")
                        Valid = TriState.False
                    Else
                        dr.Item("CRN") = Trim(txtCRN.Text)
                        If Len(Trim(txtDOB.Text)) > 0 Then
                            If Not IsDate(Trim(txtDOB.Text)) Then
                                MsgBox("Date of birth looks a bit odd, dont forget to correct it.", , "Use dd/MM/yyyy as format.")
                            Else
                                dr.Item("DOB") = CDate(txtDOB.Text)
                            End If
                        Else
                            dr.Item("DOB") = DBNull.Value
                        End If

                        If Len(Trim(txtEnrolmentLastUpdated.Text)) > 0 Then
                            If Not IsDate(Trim(txtEnrolmentLastUpdated.Text)) Then
                                MsgBox("Enrolment Updated Date looks a bit odd, dont forget to correct it.", , "Last Updated Date")
                            Else
                                dr("EnrolmentLastUpdated") = CDate(txtEnrolmentLastUpdated.Text)
                            End If
                        Else
                            dr.Item("EnrolmentLastUpdated") = DBNull.Value
                        End If

                        'Load the children information to the record before it is saved
                        dr.Item("FirstName") = txtChildFirstname.Text
                        dr.Item("Surname") = txtChildSurname.Text
                        If cmbIndigenous.Text <> "Leave Blank" Then
                            dr.Item("IndigenousStatus") = cmbIndigenous.Text
                        Else
                            dr.Item("IndigenousStatus") = ""
                        End If
                        If Len(Trim(cmbReligion.Text)) Then
                            ' A religion name is resolved to an id, and the list is reloaded
                            ' afterwards, presumably to include a name that was just created.
                            dr("ReligionGuid") = GetReligionID(Trim(cmbReligion.Text))
                            LoadReligionsList()
                        Else
                            dr("ReligionGuid") = ""
                        End If
                        dr.Item("Disabilities") = cmbDisabilities.Text
                        dr.Item("NonEnglishBackground") = cmbNonEnglish.Text
                        dr.Item("Medication") = txtMedication.Text
                        dr.Item("Allergies") = txtAllergies.Text
                        dr.Item("Notes") = txtNotes.Text
                        dr.Item("FamilyGuid") = cmbFamily.SelectedValue
                        ' FamilyID is looked up from the selected family each time, so it matches FamilyGuid.
                        dr.Item("FamilyID") = NumCheck(gblDBConnector.GetSQLValue("Select ID From Families Where FamilyGuid = '" & $"{cmbFamily.SelectedValue}".Replace("'", "''") & "'"))
                        dr.Item("CentreGuid") = clsCentreDetails.CentreGUID
                        If rdoMale.Checked = True Then dr.Item("Gender") = "M" Else dr.Item("Gender") = "F"

                        dr.Item("KindyHubFlag") = chkKindyHubFlag.Checked

                        'ENROLMENT DETAILS
                        'FirstDay
                        If Not String.IsNullOrEmpty($"{dr("ChildrenGuid")}") Then

                            ' Runs only for a child that already has a guid; the query lists
                            ' fee-generated transactions oldest first, and the value GetSQLValue
                            ' returns is shown and, if not Nothing, stored as FirstDay.
                            Dim FirstAttendanceDay = gblDBConnector.GetSQLValue($"Select TransDate, ChildGuid  from AccountTransactions where ChildGuid = '{$"{dr("ChildrenGuid")}".Replace("'", "''")}' and EntryType = " & EntryTypes.Fees & " and FeeGenerated = True order by TransDate")
                            lblFirstDay.Text = FirstAttendanceDay
                            If Not IsNothing(FirstAttendanceDay) Then dr.Item("FirstDay") = FirstAttendanceDay

                        End If

                        ' Save certain details from the Waiting List Tab
                        ' Date Applied
                        If Len(Trim(txtDateApplied.Text)) > 0 Then
                            If Not IsDate(Trim(txtDateApplied.Text)) Then
                                MsgBox("The date applied on the Waiting List tab looks a bit odd, dont forget to correct it.", , "Date Applied for Waiting List")
                            Else
                                dr.Item("WaitListDateApplied") = CDate(txtDateApplied.Text)
                            End If
                        Else
                            dr.Item("WaitListDateApplied") = DBNull.Value
                        End If

                        ' Date Required
                        If Len(Trim(txtDateRequired.Text)) > 0 Then
                            If Not IsDate(Trim(txtDateRequired.Text)) Then
                                MsgBox("The date required on the Waiting List tab looks a bit odd, dont forget to correct it.", , "Date Required for Waiting List")
                            Else
                                dr.Item("WaitListDateRequired") = CDate(txtDateRequired.Text)
                            End If
                        Else
                            dr.Item("WaitListDateRequired") = DBNull.Value
                        End If

                        ' Waiting List Priority
                        If Not IsNothing(cmbPriority.SelectedValue) Then
                            ' Picking the blank priority writes DBNull, since that row's value is
                            ' DBNull and not Nothing.
                            dr.Item("WaitListPriorityGuid") = cmbPriority.SelectedValue
                        End If

                        ' School
                        If $"{cmbSchool.SelectedValue}" > "" Then
                            ' An interpolated DBNull is an empty string, which is not greater than
                            ' "", so choosing the blank school leaves SchoolGuid unchanged.
                            dr.Item("SchoolGuid") = cmbSchool.SelectedValue
                        End If

                        ' Waiting List Comments
                        dr.Item("WaitListComments") = txtWaitListComments.Text

                        'Immunisation Notes
                        dr.Item("ImmNotes") = txtImmNotes.Text

                        'NCCD Detail notes tab
                        dr.Item("ChildEstimatedPercentage") = DecCheck(txtEstimatedPercentage.Text)
                        dr.Item("ChildEstimatedHours") = DecCheck(txtEstimatedHours.Text)

                        dr.Item("IsEligibleForPreSchoolHours") = chkIsEligibleForPreSchoolHours.Checked
                        dr.Item("IsSchoolAge") = chkIsSchoolAge.Checked
                        dr.Item("DoNotEstimateFeeRelief") = chkNotEstimateFeeRelief.Checked

                        ' set datagrid name to surname and firstname
                        If String.IsNullOrEmpty($"{dr("ChildrenGuid")}") Then
                            ' A new child gets its grid name and a fresh guid here, and a new
                            ' blank row is put at the top so another child can be entered next.
                            dr.Item("ChildName") = txtChildSurname.Text & " " & txtChildFirstname.Text
                            dr.Item("ChildrenGuid") = Guid.NewGuid.ToString
                            ' Add a new blank row at the top of the list
                            Dim newrw As DataRow
                            newrw = dtChildren.NewRow
                            newrw.Item("ID") = DBNull.Value
                            newrw.Item("ChildName") = ""
                            newrw.Item("Visible") = True
                            dtChildren.Rows.InsertAt(newrw, 0)
                            newrw.AcceptChanges()
                        End If
                    End If
                End If
                Dim grEx As Janus.Windows.GridEX.GridEXRow
                ' Booking rows whose first cell is empty are deleted on every validation pass,
                ' including ones that fail.
                For Each grEx In grdBookings.GetRows
                    If IsDBNull(grEx.Cells(0).Value()) Then
                        grEx.Delete()
                    End If
                Next grEx
        End Select
        ReturnValue = Valid
        ' TriState.True is -1 and converts to True; TriState.False is 0 and converts to False.
        ValidateRecord = CBool(Valid)
    End Function

    ''' <summary>
    ''' Writes the children, immunisation, transport and enrolment changes, then accepts every
    ''' change in `ds` and records the saved child and family as the current ones.
    ''' </summary>
    Private Sub SaveToDB()
        Dim tconn As System.Data.IDbConnection
        Dim rowguid As Guid
        Dim familyguid As Guid


        ' The guard stops a second save from starting while one is running; the caller overwrites
        ' FormStatus once this returns.
        If FormStatus <> "Saving in Progress" Then
            FormStatus = "Saving in Progress"

            tconn = gblDBConnector.GetDbConnection()
            ' Children are written first, before the tables that refer to the child by guid.
            gblDBConnector.BuildDataAdapter(tconn, "Select * from Children", "Children").Update(ds)

            ' Update immunisations
            If ds.Tables.Contains("Child_immunisations") Then
                gblDBConnector.BuildDataAdapter(tconn, "Select * from Child_Immunisations", "Child_Immunisations").Update(ds)
            End If

            ' Update School Transport
            If ds.Tables.Contains("SchoolTransport") Then
                gblDBConnector.BuildDataAdapter(tconn, "Select * from SchoolTransport", "SchoolTransport").Update(ds)
            End If

            grdEnrolments.UpdateData()
            Dim enrolmentsDataTable = DirectCast(grdEnrolments.DataSource, DataTable)
            ' The Count guard matters because All is True for an empty table; when every enrolment
            ' is inactive the enrolment changes are not saved, but the tables above are already
            ' written.
            If enrolmentsDataTable.Rows.Count > 0 AndAlso enrolmentsDataTable.AsEnumerable.All(Function(row) BoolCheck(row("IsInactiveInKm"))) Then
                MessageBox.Show("At least one enrolment should be active...")
            Else
                If enrolmentsDataTable.WasChanged Then

                    DatabaseUtils.UpdateTableData(enrolmentsDataTable, "CCSEnrolments", Nothing)
                End If
            End If

            ' A guid that will not parse leaves Guid.Empty, which later makes LoadData skip the
            ' waiting-list load.
            Guid.TryParse($"{dr.Item("ChildrenGuid")}", rowguid)
            Guid.TryParse($"{dr.Item("FamilyGuid")}", familyguid)

            ' Marks everything Unchanged so later saves do not send these rows again. Under Mono this
            ' also resets the family combo bound to the Families table, so the family is chosen again.
            ds.AcceptChanges()
            cmbFamily.SelectedValue = dr.Item("FamilyGuid")
            gblChildGuid = rowguid
            gblFamilyGuid = familyguid
        End If
    End Sub

End Class
