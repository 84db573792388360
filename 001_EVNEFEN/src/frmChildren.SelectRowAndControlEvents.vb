' Drives the children form's record navigation. Grid selection and the Add, Save, Delete and
' waiting-list buttons all lead to SelectRow, which copies one child DataRow into the form's
' controls and enrolment grid and keeps it in the dr field for later handlers. Every handler
' shares the string field FormStatus as a small state machine: "Loading" silences the change
' handlers while controls are filled, any user edit sets "Changed", and moving to another record
' first offers a save through ValidateRecord then SaveToDB. The global gblChildGuid names the
' current child for the immunisation, bond and enrolment queries. A support-login password check
' re-enables CRN, DOB and family fields that are otherwise locked.
#Region " Imports "
Imports System.Data.SqlClient
Imports EVNEFEN.My.Resources
Imports Janus.Windows.GridEX
#End Region


Partial Public Class frmChildren
    Inherits System.Windows.Forms.Form

#Region " frmChildren Code "
    ''' <summary>
    ''' Fills every tab from one child row and then stores that row in Me.dr, so the delete,
    ''' waiting-list and tab handlers act on whatever was last shown. Passing Nothing skips all
    ''' filling but still clears Me.dr and ends with FormStatus "Loaded".
    ''' </summary>
    Private Sub SelectRow(ByVal dr As DataRow)
        Dim strTime As DateTime = Now
        Dim stpw As New Stopwatch
        stpw.Start()

        ' A delete saves and reloads the grid, which raises selection events; returning here keeps
        ' those events from reloading a row halfway through the delete.
        If FormStatus = "Deleting" Then
            Exit Sub
        End If

        ' While the status is "Loading", each TextChanged, CheckedChanged and grid handler returns
        ' at once, so filling the controls here does not mark the record as changed.
        FormStatus = "Loading"

        If Not dr Is Nothing Then
            If Not String.IsNullOrEmpty(String.Format("{0}", dr.Item("ChildrenGuid"))) Then
                ' When ChildrenGuid is empty, gblChildGuid keeps its previous value, which is why
                ' btnAddNew resets it to Guid.Empty before calling.
                Guid.TryParse(String.Format("{0}", dr.Item("ChildrenGuid")), gblChildGuid)
                Guid.TryParse(String.Format("{0}", dr.Item("FamilyGuid")), gblFamilyGuid)
            End If

            chkKindyHubFlag.Checked = BoolCheck(dr.Item("KindyHubFlag"))

            butDisplayChildGuid.Text = gblChildGuid.ToString
            Dim ChildEnrolments As DataTable = New DataTable
            ' The filter compares ChildGuid with the Guid's string form. With no matching rows,
            ' the new empty DataTable stays bound, so the grid clears instead of showing the
            ' previous child's enrolments.
            Dim ChildEnrolmentRows As DataRow() = ds.Tables("Enrolments").Select($"ChildGuid = '{gblChildGuid}'")
            If ChildEnrolmentRows.Count > 0 Then
                ChildEnrolments = ChildEnrolmentRows.CopyToDataTable()
            End If
            If Not clsCentreDetails.IsIxririoPassword Then
                ' The enable condition counts all rows in the Enrolments table, not only this
                ' child's. With one row or none the column is read-only.
                Me.grdEnrolments.RootTable.Columns("IsInactiveInKm").EditType = If(ds.Tables("Enrolments").Rows.Count > 1, EditType.CheckBox, EditType.NoEdit)
            End If
            grdEnrolments.DataSource = ChildEnrolments

            txtCRN.Text = dr.Item("CRN").ToString.Trim
            If Not dr.IsNull("DOB") Then
                ' Dates on or before 1 Jan 1900 count as blank. The escaped slashes in
                ' "dd\/MM\/yyyy" force a literal "/" whatever the culture's date separator, so 5
                ' March 2021 always shows as 05/03/2021.
                If CDate(dr.Item("DOB")) > #1/1/1900# Then
                    txtDOB.Text = Format(CDate(dr.Item("DOB")), "dd\/MM\/yyyy")
                Else
                    txtDOB.Clear()
                End If
            Else
                txtDOB.Clear()
            End If

            chkIsSchoolAge.Checked = BoolCheck(dr.Item("IsSchoolAge"))
            chkIsEligibleForPreSchoolHours.Checked = BoolCheck(dr("IsEligibleForPreSchoolHours"))
            chkNotEstimateFeeRelief.Checked = BoolCheck(dr.Item("DoNotEstimateFeeRelief"))

            ' Once a child has any CCSEnrolments row, CRN and DOB are locked, and only the
            ' support-login check below unlocks them.
            Dim _HasEnrolments As Boolean = gblDBConnector.GetSQLValue(String.Format(" Select Count(EnrolmentID) From CCSEnrolments Where ChildGuid = '{0}' ", gblChildGuid)) > 0
            txtCRN.Enabled = Not _HasEnrolments
            txtDOB.Enabled = Not _HasEnrolments

            'Put code here instead of RegistrationForm so that CRN & DOB can be modified at the support login
            If UCase(clsCentreDetails.KMLoginPassword) = "IXRIRIO" Then
                txtCRN.Enabled = True
                txtDOB.Enabled = True
            End If

            If Not dr.IsNull("EnrolmentLastUpdated") Then
                If CDate(dr.Item("EnrolmentLastUpdated")) > #1/1/1900# Then
                    txtEnrolmentLastUpdated.Text = Format(CDate(dr.Item("EnrolmentLastUpdated")), "dd\/MM\/yyyy")
                Else
                    txtEnrolmentLastUpdated.Clear()
                End If
            Else
                txtEnrolmentLastUpdated.Clear()
            End If

            txtChildFirstname.Text = dr.Item("FirstName").ToString
            txtChildSurname.Text = dr.Item("Surname").ToString
            txtMedication.Text = dr.Item("Medication").ToString
            txtAllergies.Text = dr.Item("Allergies").ToString
            txtNotes.Text = dr.Item("Notes").ToString

            txtFamilyGuid.Text = dr.Item("FamilyGuid").ToString
            txtChildGuid.Text = dr.Item("ChildrenGuid").ToString

            cmbIndigenous.Text = Nothing
            cmbIndigenous.Text = dr.Item("IndigenousStatus").ToString

            cmbReligion.Text = Nothing
            ' The combo only holds religion names (see LoadReligionsList), so the stored Guid is
            ' turned into a name before it is shown. An unknown Guid leaves the combo blank.
            If Not String.IsNullOrEmpty(String.Format("{0}", dr.Item("ReligionGuid").ToString)) Then
                Dim drReligion As DataRow = GetReligionByID(dr.Item("ReligionGuid"))
                If Not drReligion Is Nothing Then
                    cmbReligion.Text = drReligion.Item("Name").ToString
                End If
            End If

            cmbDisabilities.Text = Nothing
            cmbDisabilities.Text = dr.Item("Disabilities").ToString

            cmbNonEnglish.Text = Nothing
            cmbNonEnglish.Text = dr.Item("NonEnglishBackground").ToString

            ' Any value other than "M", blank included, shows as Female.
            If dr.Item("Gender").ToString = "M" Then
                rdoMale.Checked = True
            Else
                rdoFemale.Checked = True
            End If

            If Not dr.IsNull("WaitListDateApplied") Then
                If CDate(dr.Item("WaitListDateApplied")) > #1/1/1900# Then
                    txtDateApplied.Text = Format(CDate(dr.Item("WaitListDateApplied")), "dd\/MM\/yyyy")
                Else
                    txtDateApplied.Clear()
                End If
            Else
                txtDateApplied.Clear()
            End If

            If Not dr.IsNull("WaitListDateRequired") Then
                If CDate(dr.Item("WaitListDateRequired")) > #1/1/1900# Then
                    txtDateRequired.Text = Format(CDate(dr.Item("WaitListDateRequired")), "dd\/MM\/yyyy")
                Else
                    txtDateRequired.Clear()
                End If
            Else
                txtDateRequired.Clear()
            End If

            ' Setting SelectedValue to a value that is not in the list, such as DBNull for a child
            ' with no priority or school, leaves the combo without a matching item.
            cmbPriority.SelectedValue = dr.Item("WaitListPriorityGuid")
            txtWaitListComments.Text = "" & dr.Item("WaitListComments")
            cmbSchool.SelectedValue = dr.Item("SchoolGuid")
            lblFirstDay.Text = ""
            lblLastDay.Text = ""

            'get selected Family fro the drop Down list
            cmbFamily.SelectedValue = dr.Item("FamilyGuid")
            cmbFamily.Enabled = True
            txtEstimatedPercentage.Text = String.Format("{0}", dr?.Item("ChildEstimatedPercentage"))
            txtEstimatedHours.Text = String.Format("{0}", dr?.Item("ChildEstimatedHours"))

            'When inserting Child from Session 
            If Not String.IsNullOrEmpty(String.Format("{0}", dr.Item("ChildrenGuid").ToString)) And String.Format("{0}", dr.Item("ChildrenGuid").ToString) > "" Then
                ' A row with a ChildrenGuid is an existing child, so its family is locked, while a
                ' new row keeps the family combo enabled from the line above.
                cmbFamily.Enabled = False
                'Hope this dosen't screw things up. (haha!)
                If UCase(clsCentreDetails.KMLoginPassword) = "IXRIRIO" Then
                    cmbFamily.Enabled = True
                End If

                lblFirstDay.Text = IIf(Not IsDBNull(dr.Item("FirstDay")), DateCheck(dr.Item("FirstDay")), "")
                lblLastDay.Text = IIf(Not IsDBNull(dr.Item("LastDay")), DateCheck(dr.Item("LastDay")), "")
            End If

            'Immunisations
            Try
                Dim CurrAge As Integer
                ' Age is counted in whole calendar months from DOB and passed to
                ' LoadImmunisationData. A missing or pre-1900 DOB gives 0.
                If Not dr.IsNull("DOB") Then
                    If CDate(dr.Item("DOB")) > #1/1/1900# Then
                        CurrAge = CalculatedNoOfMonths(CDate(dr.Item("DOB")))
                    Else
                        CurrAge = 0
                    End If
                Else
                    CurrAge = 0
                End If

                ' A new child has no Guid to attach immunisations to, so the whole tab is disabled
                ' until the record is saved.
                For Each ctl As Control In TabImm.Controls
                    ctl.Enabled = gblChildGuid <> Guid.Empty
                Next

                lblWaitingListUnsaved.Visible = False
                If gblChildGuid = Guid.Empty Then
                    lblWaitingListUnsaved.Visible = True
                    lblImmunisationCurrentAge.Text = "Please save new child record before modifying immunisations"
                    lblImmunisationCurrentAge.Visible = True
                End If

                txtImmNotes.Text = dr.Item("ImmNotes").ToString

                ' Immunisations load only while their tab is showing.
                ' TabControl1_SelectedIndexChanged sets blnDisplayImmunisation and loads them when
                ' the tab is opened.
                If gblChildGuid <> Guid.Empty And blnDisplayImmunisation Then
                    LoadImmunisationData(gblChildGuid, CurrAge)
                End If

            Catch ex As Exception
                ' An immunisation error is only reported, and the transport and waiting-list loads
                ' below still run.
                MsgBox(ex.Message & vbCrLf & ex.InnerException?.ToString)
            End Try
            'Transport
            LoadTransportGrid()

            'Waiting List
            LoadWaitingListData()

        End If

        Me.dr = dr ' pointer to current datarow of parent grid

        FormStatus = "Loaded"
        lblDisplayTime.Text = ""
        stpw.Stop()
    End Sub

    ''' <summary>
    ''' Before replacing the screen, this offers to save pending edits. Whatever the answer or the
    ''' validation result, the status then becomes "Unchanged" and the first grid row is shown. CRN,
    ''' DOB and family are enabled whatever that row holds.
    ''' </summary>
    Private Sub btnAddNew_Click(sender As Object, e As EventArgs) Handles btnAddNew.Click
        CancelRow = -1
        If FormStatus = "Changed" Then 'save current data first
            CancelRow = -1
            If MsgBox("Do you want to save the changes?", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then
                FormStatus = "Validating"

                ' CInt turns ValidateRecord's result into a number before it is compared with
                ' True.
                If CInt(ValidateRecord()) = True Then
                    FormStatus = "Saving"
                    SaveToDB()
                    FormStatus = "Saved"
                End If
            End If

            FormStatus = "Unchanged" 'don't save
        End If

        If CancelRow < 0 Then
            'change form variables to New record
            DataGridView1.CurrentRow.Selected = False
            ' Moving the selection raises DataGridView1_SelectionChanged, which with status
            ' "Unchanged" already loads the row. The explicit SelectRow below then loads it again
            ' after gblChildGuid has been reset.
            DataGridView1.Rows(0).Selected = True
            DataGridView1.FirstDisplayedScrollingRowIndex = 0

            Dim drCheck As DataRow = Nothing
            drCheck = CType(DataGridView1.SelectedRows.Item(0).DataBoundItem, DataRowView).Row
            If Not drCheck Is Nothing Then
                gblChildGuid = Guid.Empty
                SelectRow(drCheck)
                DataGridView1.Rows(0).Selected = True
                DataGridView1.FirstDisplayedScrollingRowIndex = 0
            End If
        End If

        txtCRN.Enabled = True
        txtDOB.Enabled = True

        TabControl1.SelectedIndex = 0
        cmbFamily.Enabled = True
    End Sub

    ''' <summary>
    ''' Enrolments and sessions are deleted from the database directly, but the child row is only
    ''' hidden by setting Visible to False and saving. Deletion is allowed when there are no active
    ''' enrolments, or when IsIxririoPassword is set.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' Uses the row last loaded by SelectRow. A new, unsaved row has no ChildrenGuid, so the
        ' button does nothing for it.
        If Not String.IsNullOrEmpty(String.Format("{0}", dr?.Item("ChildrenGuid"))) Then
            If (Not clsRubishBinRoutines.CheckForChildrenWithActiveCCSEnrolments("", dr.Item("ChildrenGuid"))) OrElse clsCentreDetails.IsIxririoPassword Then
                If MsgBox("Are you sure you want to delete " & dr.Item("Firstname") & " " & dr.Item("Surname") & "?", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then
                    Try
                        ' Enrolments and their sessions go straight to the database, before the
                        ' confirmation-free save of the hidden child row below. If SaveToDB then
                        ' fails, those deletes are already done.
                        gblDBConnector.ExecuteNonQuery($"Delete From CCSEnrolments Where ChildGuid = '{dr.Item("ChildrenGuid")}'")
                        gblDBConnector.ExecuteNonQuery($"Delete From CCSEnrolmentSessions Where ChildGuid = '{dr.Item("ChildrenGuid")}'")

                        dr.Item("Visible") = False

                        ' While the status is "Deleting", SelectRow returns at once, so selection
                        ' events raised by SaveToDB cannot refill the form from the row being
                        ' hidden.
                        FormStatus = "Deleting"
                        SaveToDB()
                        gblChildGuid = Guid.Empty
                        FormStatus = "Loading"
                        ' The reload runs under "Loading" so the grid rebind does not trigger the
                        ' save prompt in DataGridView1_SelectionChanged.
                        LoadData()
                        FormStatus = "Unchanged"

                        DataGridView1.CurrentRow.Selected = False
                        DataGridView1.Rows(0).Selected = True
                        DataGridView1.FirstDisplayedScrollingRowIndex = 0

                    Catch ex As Exception
                        Me.ShowErrorMessage(ex, "Unsuccessful")
                    End Try
                End If
            Else
                MsgBox("Child still has an Active Enrolment " & vbCrLf & "All Enrolments must have an End Date  " & vbCrLf & "before you can delete this child. ", MsgBoxStyle.OkOnly, "Child Not Deleted")
            End If
            ' Pumps pending window messages so the grid and message boxes repaint before the
            ' handler returns.
            Application.DoEvents()
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills cmbReligion with names only. SelectRow later matches a child's religion by setting the
    ''' combo's Text to the name. When GetReligionList returns Nothing, the list stays empty.
    ''' </summary>
    Private Sub LoadReligionsList()
        Dim dsReligionList As DataSet = GetReligionList()

        cmbReligion.Items.Clear()

        Dim drReligion As DataRow
        If Not dsReligionList Is Nothing Then
            For Each drReligion In dsReligionList.Tables(0).Rows
                Me.cmbReligion.Items.Add(drReligion.Item("Name").ToString)
            Next
        End If

        'Cleanup
        drReligion = Nothing
        dsReligionList = Nothing
    End Sub

    ''' <summary>
    ''' Does nothing when the grid has no current row. Once validation has run, the status becomes
    ''' "Unchanged" whether or not the save happened, so leaving the row afterwards raises no save
    ''' prompt.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub

        FormStatus = "Validating"

        If ValidateRecord() = True Then
            FormStatus = "Saving"
            SaveToDB()
            FormStatus = "Saved"
        End If

        FormStatus = "Unchanged"

        Dim idx As Integer = DataGridView1.CurrentRow.Index

    End Sub

    ''' <summary>
    ''' Requires both waiting-list dates to parse to something after Date.MinValue and a priority to
    ''' be chosen. The current row dr, holding the tab's unsaved edits, is passed to the entry
    ''' dialog, and the grid reloads only when the dialog returns OK.
    ''' </summary>
    Private Sub btnWaitListAdd_Click(sender As Object, e As EventArgs) Handles btnWaitListAdd.Click
        If Not dr.IsNull("ChildrenGuid") Then
            If DateCheck(txtDateApplied.Text) > Date.MinValue And DateCheck(txtDateRequired.Text) > Date.MinValue And cmbPriority.Text > "" Then
                ' ValidateRecord copies the tab into dr only while validating; dr then holds changes
                ' still to be saved.
                FormStatus = "Validating"
                ValidateRecord()
                ' "Changed" keeps those copied edits pending, so the next save or selection change
                ' asks to store them.
                FormStatus = "Changed"

                Dim strPriority As String = String.Format("{0}", cmbPriority.Text)
                Dim res As DialogResult = frmWaitingListEntry.ShowWaitingListDialog(dr, "CalledFromChildren", "NoAction", strPriority)
                If DialogResult.OK = res Then
                    LoadWaitingListData()
                End If
            Else
                MsgBox("Dates and Priority required before entering days", MsgBoxStyle.OkOnly, "Data Missing :-(")
            End If
        End If
    End Sub
    'look for name similar (both first name and surname) to that already in database
    Public Function NameAlreadyExists(ByVal ChildGUID As String, FirstName As String, LastName As String) As Boolean
        Try

            Dim firstNameParam As String = Trim(FirstName)
            ' A blank name becomes the SQL keyword NULL instead of a quoted empty string.
            If Len(firstNameParam) = 0 Then
                firstNameParam = "NULL"
            Else
                firstNameParam = Replace(firstNameParam, """", "''")
                ' Quotes are doubled for the SQL literal, so O'Brien becomes 'O''Brien'. A double
                ' quote is first turned into two single quotes, which the next line doubles again.
                firstNameParam = Replace(firstNameParam, "'", "''")
                firstNameParam = "'" + firstNameParam + "'"
            End If

            Dim lastNameParam As String = Trim(LastName)
            If Len(lastNameParam) = 0 Then
                lastNameParam = "NULL"
            Else
                lastNameParam = Replace(lastNameParam, """", "''")
                lastNameParam = Replace(lastNameParam, "'", "''")
                lastNameParam = "'" + lastNameParam + "'"
            End If

            Dim sqlNameAlreadyExists = "SELECT ChildrenGuid FROM Children WHERE FirstName = " & firstNameParam & " AND Surname = " & lastNameParam & " "
            If ChildGUID <> "" Then
                sqlNameAlreadyExists = sqlNameAlreadyExists & "AND ChildrenGuid <> '" & Replace(ChildGUID, "'", "''") & "' "

            End If
            ' Only rows with Visible = True count, because btnDelete_Click hides children instead
            ' of removing them.
            sqlNameAlreadyExists = sqlNameAlreadyExists & " AND Visible = True"
            Dim dtChildnameAlreadyExists As DataTable
            dtChildnameAlreadyExists = gblDBConnector.GetDataTable(sqlNameAlreadyExists)
            dtChildnameAlreadyExists.TableName = "NameCheck"
            If dtChildnameAlreadyExists.Rows.Count > 0 Then
                NameAlreadyExists = True
            Else
                NameAlreadyExists = False
            End If
        Catch ex As Exception
            NameAlreadyExists = False
        End Try

    End Function
    ''' <summary>
    ''' Removes only the in-memory immunisation rows of the current child, and only after
    ''' confirmation. It does not change FormStatus. Select() returns a separate array, so rows can
    ''' be deleted while it is looped over.
    ''' </summary>
    Private Sub butClearImm_Click(sender As Object, e As EventArgs) Handles butClearImm.Click
        Dim str As String = " Are you sure you wish to remove  " & vbNewLine &
                            " All Immunisation Details for this Child"

        If MsgBox(str, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Delete?") = MsgBoxResult.Yes Then
            If ds.Tables.Contains("Child_immunisations") Then ' child_immunistion table exisits ?
                Try
                    For Each drImm As DataRow In ds.Tables("Child_immunisations").Select()
                        ' Compares the column value with the Guid's string form, so the stored
                        ' text must match Guid.ToString exactly.
                        If drImm("ChildGuid") = gblChildGuid.ToString Then
                            drImm.Delete()
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Counts calendar months by year and month only, ignoring the day. For a DOB of 15/03/2020 and
    ''' today 10/06/2024: 4 × 12 + (6 − 3) = 51.
    ''' </summary>
    Private Function CalculatedNoOfMonths(ByVal inDate As Date) As Integer
        Dim tempDate As New Date(inDate.Year, inDate.Month, inDate.Day)
        Dim CurrentDate As New Date(Today.Year, Today.Month, Today.Day)


        Return (Math.Abs((CurrentDate.Year) - tempDate.Year) * 12) + (CurrentDate.Month - tempDate.Month)

    End Function

    ''' <summary>
    ''' Reads a leading number of one or two digits from a heading. A "Y" after it multiplies the
    ''' number by 12, otherwise the number is returned as months. "6 Y" gives 72 and "18M" gives 18.
    ''' Text with no leading digit gives 0.
    ''' </summary>
    Private Function CalcHeadingAgeInMonths(inHeading As String) As Integer
        Dim input As String = Trim(inHeading)
        Dim AgeInYears As Integer

        ' Integer.TryParse accepts trailing white space by default, so "6 Y" already parses here
        ' as 6 from "6 ".
        If Integer.TryParse(Mid(input, 1, 2), AgeInYears) Then
            If Mid(Trim(Mid(input, 3)), 1, 3) = "Y" Then
                AgeInYears = AgeInYears * 12
            End If
        ElseIf Integer.TryParse(Mid(input, 1, 1), AgeInYears) Then
            If Mid(Trim(Mid(input, 2)), 1, 1) = "Y" Then
                AgeInYears = AgeInYears * 12
            End If
        Else
            AgeInYears = 0
        End If

        Return AgeInYears
    End Function

    ''' <summary>
    ''' Leaving the immunisation tab clears blnDisplayImmunisation, so SelectRow stops loading
    ''' immunisations for each row until the tab is opened again.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab Is TabImm Then
            blnDisplayImmunisation = True
            Dim CurrAge As Integer
            If Not dr.IsNull("DOB") Then
                If CDate(dr.Item("DOB")) > #1/1/1900# Then
                    CurrAge = CalculatedNoOfMonths(CDate(dr.Item("DOB")))
                Else
                    CurrAge = 0
                End If
            Else
                CurrAge = 0
            End If
            ' Stays Guid.Empty when the row has no ChildrenGuid, so a new record loads with an
            ' empty Guid.
            Dim vGChildGUID As Guid
            If Not String.IsNullOrEmpty(String.Format("{0}", dr.Item("ChildrenGuid"))) Then
                Guid.TryParse(dr.Item("ChildrenGuid"), vGChildGUID)
            End If
            LoadImmunisationData(vGChildGUID, CurrAge)
        Else
            blnDisplayImmunisation = False
        End If

    End Sub

    Private Sub butToday_Click(sender As Object, e As EventArgs) Handles butToday.Click
        ' The date is turned into text in the current culture's format, and the TextChanged
        ' handler then marks the record "Changed".
        txtEnrolmentLastUpdated.Text = Today
    End Sub

    ''' <summary>
    ''' Finds the grid row whose ChildrenGuid equals gblChildGuid, selects it, loads it through
    ''' SelectRow and scrolls it to the top. Then it locks CRN and DOB if that child has CCS
    ''' enrolments. With an empty Guid or no match, the status stays False and both fields are
    ''' enabled.
    ''' </summary>
    Public Sub SyncWithChildID()
        Dim CCSEnrolmentstatus As Boolean = False
        Dim newRow As DataRow = Nothing
        ' synchronise selections between grids
        If gblChildGuid <> Guid.Empty Then
            If DataGridView1.SelectedRows.Count > 0 Then DataGridView1.SelectedRows(0).Selected = False
            For Each dgvRow As DataGridViewRow In DataGridView1.Rows
                Dim drRow As DataRowView = dgvRow.DataBoundItem
                newRow = drRow.Row

                If Not IsDBNull(drRow("ChildrenGuid")) Then
                    If drRow("ChildrenGuid") = gblChildGuid.ToString Then
                        ' Selecting the row also raises DataGridView1_SelectionChanged. The
                        ' explicit SelectRow call loads the row even when the status makes that
                        ' handler skip it.
                        dgvRow.Selected = True
                        SelectRow(newRow)

                        DataGridView1.FirstDisplayedScrollingRowIndex = dgvRow.Index
                        'Check in CCS Enrolments Table If User has these IDs
                        'If Has Enrolment CRN and DOB cannot be modified.
                        CCSEnrolmentstatus = Vars.gblDBConnector.GetSQLValue($" Select Count(ID) From CCSEnrolments Where ChildGuid = '{gblChildGuid}' ") > 0
                        Exit For
                    End If
                End If
            Next
        End If

        txtCRN.Enabled = Not CCSEnrolmentstatus
        txtDOB.Enabled = Not CCSEnrolmentstatus

        ' The support login should be able to update these details regardless.
        If UCase(clsCentreDetails.KMLoginPassword) = "IXRIRIO" Then
            txtCRN.Enabled = True
            txtDOB.Enabled = True
        End If

        Application.DoEvents()
        DataGridView1.Focus()
    End Sub

    Private Sub frmChildren_Leave(sender As Object, e As EventArgs) Handles Me.Leave

    End Sub

    ''' <summary>
    ''' The name is passed surname first. The dialog is modal and disposed once it closes.
    ''' </summary>
    Private Sub butBond_Click(sender As Object, e As EventArgs) Handles butBond.Click
        Dim strName As String = txtChildSurname.Text + " " + txtChildFirstname.Text
        Dim frmBondDialog As New frmBonds(gblChildGuid, strName)
        frmBondDialog.ShowDialog()
        frmBondDialog.Dispose()
    End Sub

    ''' <summary>
    ''' Deletes the DataRow behind the current booking row from its DataTable. The deletion waits
    ''' with the other edits for the next save.
    ''' </summary>
    Private Sub btnBookingDelete_Click(sender As Object, e As EventArgs) Handles btnBookingDelete.Click
        Dim drRow As GridEXRow = grdBookings.GetRow
        If Not drRow Is Nothing Then
            If Not drRow.DataRow Is Nothing Then
                Dim vRow = CType(drRow.DataRow, Global.System.Data.DataRowView).Row
                vRow.Delete()
                FormStatus = "Changed"
            End If
        End If
    End Sub

    Private Sub dtpWaitingListApplied_ValueChanged(sender As Object, e As EventArgs) Handles dtpWaitingListApplied.ValueChanged
        ' These pickers write the culture's short date format, while SelectRow always writes
        ' dd/MM/yyyy.
        txtDateApplied.Text = dtpWaitingListApplied.Value.ToShortDateString
    End Sub

    Private Sub dtpWaitingListRequired_ValueChanged(sender As Object, e As EventArgs) Handles dtpWaitingListRequired.ValueChanged
        txtDateRequired.Text = dtpWaitingListRequired.Value.ToShortDateString
    End Sub

    ''' <summary>
    ''' Changing rows while edits are pending offers a save first. The new row loads only when the
    ''' status ends as "Unchanged" or "Loaded". Declining the save leaves "Changed", and failed
    ''' validation leaves "Validating", so the form keeps showing the previous child's data with the
    ''' other row selected.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged

        If FormStatus = "Loading" Then Exit Sub
        If FormStatus = "Saving" Or FormStatus = "Saving in Progress" Then Exit Sub

        If FormStatus = "Changed" Then 'save current data first
            If MsgBox("Do you want to save the changes?", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then
                FormStatus = "Validating"

                If ValidateRecord() Then
                    FormStatus = "Saving"
                    SaveToDB()
                    FormStatus = "Unchanged"
                End If
            End If
        End If
        Dim selectedRowCount As Integer = DataGridView1.SelectedRows.Count
        If (FormStatus = "Unchanged" Or FormStatus = "Loaded") And selectedRowCount > 0 Then
            Dim drCheck As DataRow = Nothing
            drCheck = CType(DataGridView1.SelectedRows.Item(0).DataBoundItem, DataRowView).Row
            If Not drCheck Is Nothing Then SelectRow(drCheck)
        End If
    End Sub

    ''' <summary>
    ''' Only these text boxes mark the record as changed, and only when the change was not made by
    ''' SelectRow.
    ''' </summary>
    Private Sub TextBoxes_TextChanged(sender As Object, e As EventArgs) Handles txtImmNotes.TextChanged, txtImmWarning.TextChanged, txtEnrolmentLastUpdated.TextChanged, txtEstimatedHours.TextChanged, txtEstimatedPercentage.TextChanged
        If FormStatus = "Loading" Then Exit Sub
        FormStatus = "Changed"
    End Sub

    Private Sub DropDowns_Changes(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmbNonEnglish.SelectedIndexChanged, cmbDisabilities.SelectedIndexChanged, cmbSchool.SelectedIndexChanged

        If FormStatus = "Loading" Then Exit Sub
        FormStatus = "Changed"

    End Sub
    Private Sub RadioButton_Changes(sender As Object, e As EventArgs) Handles rdoMale.CheckedChanged, rdoFemale.CheckedChanged

        If FormStatus = "Loading" Then Exit Sub
        FormStatus = "Changed"

    End Sub

    ''' <summary>
    ''' Formatting a row counts as a change only for a row added or edited since the load, such as
    ''' a booking added with its button; redrawing the loaded rows leaves the status as it is.
    ''' </summary>
    Private Sub gdxImmunisations_FormattingRow(sender As Object, e As RowLoadEventArgs) Handles grdBookings.FormattingRow, grdEnrolments.FormattingRow
        ' Skipping when the status is already "Changed" avoids setting it again for every redrawn
        ' row.
        If FormStatus = "Loading" Or FormStatus = "Changed" Or FormStatus = "Saving in Progress" Then Exit Sub
        If CType(e.Row.DataRow, DataRowView).Row.RowState = DataRowState.Unchanged Then Exit Sub
        FormStatus = "Changed"
    End Sub
    Private Sub grid_Changes(sender As Object, e As ColumnActionEventArgs) Handles grdBookings.CellValueChanged, grdEnrolments.CellValueChanged

        If FormStatus = "Loading" Then Exit Sub
        FormStatus = "Changed"

    End Sub
    Private Sub checkBox_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsEligibleForPreSchoolHours.CheckedChanged, chkNotEstimateFeeRelief.CheckedChanged, chkIsSchoolAge.CheckedChanged
        If FormStatus = "Loading" Then Exit Sub
        FormStatus = "Changed"
    End Sub
    ''' <summary>
    ''' Any mouse click on the immunisation grid marks the record "Changed", even when no value is
    ''' edited.
    ''' </summary>
    Private Sub gdxImmunisations_MouseClick(sender As Object, e As MouseEventArgs) Handles gdxImmunisations.MouseClick
        If FormStatus = "Loading" Then Exit Sub
        FormStatus = "Changed"
    End Sub
#End Region

End Class
