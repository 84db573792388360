' Builds weekly attendance records for the care type that fits the centre, shows them in a grid
' and uploads the rows the user selects. Centre settings from clsCentreDetails set
' SelectedTypeOfCare and CCBApprovalID, either directly or through the OSHC combo. The generate
' buttons pass those values to the shared AttendanceGenerator, and the grid is then bound to its
' CCMSAttendance table. The send button copies the grid selection into that table's Selected
' column and asks the same generator to upload, so a generate click must come before a send. When
' enrolment IDs are missing, a repair pass fills them into Transactions rows and then repeats the
' weekly generation.
Imports System.Data.OleDb
''' <summary>
''' A form that holds one generator and the current care type and approval ID across all of its
''' button clicks, so each click works on whatever the previous one left behind.
''' </summary>
Public Class frmCreateAttendance
    Dim ProgressText As String

    Dim cnAttendances As OleDbConnection
    Dim adAttendances As OleDbDataAdapter
    Dim dsAttendances As DataSet

    Dim sqlString As String

    ''' <summary>
    ''' Care-type code such as "LDC", "OSHC" combo values or "NANNY"; set by LoadCombos, the combo
    ''' handler and each generate click, and passed to both generation and upload.
    ''' </summary>
    Dim SelectedTypeOfCare As String
    ''' <summary>
    ''' Approval ID paired with SelectedTypeOfCare; the send click uses it for CheckRegoDate, the
    ''' upload and SetAuthorisedPersonDetails, so it must match the care type of the rows shown.
    ''' </summary>
    Dim CCBApprovalID As String
    Dim ServiceApprovalDate As Date
    Dim myAttendances As dsAttendances

    ''' <summary>
    ''' One generator per form instance; its AttendanceDataSet stays bound to the grid between the
    ''' generate and send clicks, so its rows are the ones marked and uploaded.
    ''' </summary>
    Dim ag As New AttendanceGenerator

    Private Sub frmCreateAttendance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The size is taken from the parent form's client area, so the form expects to be shown
        ' with a parent.
        Me.Height = Me.ParentForm.ClientSize.Height - 250
        Me.Width = Me.ParentForm.ClientSize.Width - 150

        Call LoadCombos()

        lblCurrentlyProcessing.Text = ""
        ' Month is zero-padded to two digits but day, hour and minute are not, so day 5, hour 9,
        ' minute 7 adds "597" to the name; the DatePart week arguments have no effect on these
        ' intervals.
        txtBatchName.Text = "BATCH" & DatePart(DateInterval.Year, System.DateTime.Today, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) & Format(DatePart(DateInterval.Month, System.DateTime.Today, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1), "00") & DatePart(DateInterval.Day, System.DateTime.Today, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) & DatePart(DateInterval.Hour, System.DateTime.Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) & DatePart(DateInterval.Minute, System.DateTime.Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
        txtYearWeek.Text = clsCentreDetails.CentreYearWeek

        Me.Top = 10

        myAttendances = New dsAttendances
        lblRegoMsg.Text = ""

        ' The send button only appears when CCMS is not deactivated for the centre; generation
        ' still works without it.
        butSendRecords.Visible = Not clsCentreDetails.DeactivateCCMS
    End Sub

    ''' <summary>
    ''' Fixes the care type for single-type centres and hides the combo; only OSHC centres get a
    ''' choice, and for them the two fields stay unset until an item is picked.
    ''' </summary>
    Private Sub LoadCombos()

        Select Case clsCentreDetails.CentreType
            Case modPublicVars.TypeOfCentre.LongDayCare
                cbTypeOfCare.Visible = False
                lblTypeOfCare.Visible = False
                SelectedTypeOfCare = "LDC"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC
            Case modPublicVars.TypeOfCentre.Occasional
                cbTypeOfCare.Visible = False
                lblTypeOfCare.Visible = False
                SelectedTypeOfCare = "OCC"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC

            Case modPublicVars.TypeOfCentre.FamilyDayCare
                cbTypeOfCare.Visible = False
                lblTypeOfCare.Visible = False
                SelectedTypeOfCare = "FDC"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC

            Case modPublicVars.TypeOfCentre.OSHC
                With cbTypeOfCare

                    ' The selection is cleared before the items are removed, so no old item stays
                    ' selected while the list is rebuilt.
                    .SelectedIndex = -1
                    .Items.Clear()
                    .DropDownWidth = 100
                    .ColumnNum = 2
                    .ColumnWidth = "40;60"
                    ' Each item carries the care code in its first column and the matching
                    ' approval ID in its second; cbTypeOfCare_SelectedValueChanged and the
                    ' generate clicks read them back as Col1 and Col2.
                    Call cbTypeOfCare.Items.Add(New MTGCComboBoxItem("BSC", clsCentreDetails.ServiceCCBApprovalIDBSC))
                    Call cbTypeOfCare.Items.Add(New MTGCComboBoxItem("ASC", clsCentreDetails.ServiceCCBApprovalIDASC))
                    Call cbTypeOfCare.Items.Add(New MTGCComboBoxItem("VAC", clsCentreDetails.ServiceCCBApprovalIDVAC))
                End With

            Case modPublicVars.TypeOfCentre.Nanny

                cbTypeOfCare.Visible = False
                lblTypeOfCare.Visible = False
                SelectedTypeOfCare = "NANNY"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDNAN

        End Select

    End Sub
    ''' <summary>
    ''' Sets Abs on every row in the table, not just the selected ones, to the number of absent
    ''' Transactions with positive hours for that child, week, approval and enrolment.
    ''' </summary>
    Private Sub CalculateAbsences(ByVal table As dsAttendances.DispAttendencesDataTable)
        Dim stmCount As Integer = 0
        ' The placeholders are filled with String.Format and wrapped in quotes, except ChildID,
        ' which is compared as a number.
        Dim sqlCount As String = "CCBApprovalID = '{0}' and ChildID = {1} and YearWeek = '{2}' and EnrolmentID = '{3}' and Absent = True and Hours > 0"
        Dim sqlWhere As String

        For Each attRow As dsAttendances.DispAttendencesRow In table.Rows
            sqlWhere = String.Format(sqlCount, attRow.CCBApprovalID, attRow.ChildID.ToString, attRow.YearWeek, attRow.FaCSIAEnrolmentID)
            ' GetData gets a select expression, a table and this filter; NumCheck turns its result
            ' into an Integer, so no matching rows should count as 0.
            stmCount = NumCheck(GetData(" Count([ChildID]) ", " Transactions ", sqlWhere))

            ' Abs is stored as text, for example "2" when two absent transactions match.
            attRow.Abs = stmCount.ToString
            'if field is null then this means that there was no sign in sheet and the booked hours will be used
            If attRow.IsAttendedHrsNull = True Then
                attRow.AttendedHrs = attRow.BookedHours
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills the claim fields of each row whose Selected flag is true from Transactions and
    ''' CCBSummary; rows that are not selected are left unchanged.
    ''' </summary>
    Private Sub CalculateFields(ByVal table As dsAttendances.DispAttendencesDataTable, ByVal vTypeOfCare As String)

        Dim typeOfCareCode As Integer
        Dim sqlJustification As String = ""
        Dim sqlExtended As String = ""
        Dim stmCount As Integer
        Dim feeForSelectHours As Decimal
        Dim vClaimPeriods As Integer = 0 '(UseLoadCDCSession)
        Dim dsStandardHoursJFA As Decimal
        Dim dsFeeForStandardHoursJFA As Decimal
        Dim dsChargedJFAStandardHours As Decimal
        Dim dsOSHCCapCharge As Decimal
        Dim dsOSHCCapFees As Decimal
        Dim dsTotalJFAFee As Decimal
        Dim dsMultipleChildCount As Long
        Dim dsNominatedHours As Long
        Dim dsHoursUsed As String

        Dim sqlString As String = "CCBApprovalID = '{0}' and ChildID = {1} and YearWeek = '{2}' and EnrolmentID = '{3}'"
        Dim sqlWhere As String

        ' The care type selects the numeric type-of-care code and which CCBSummary columns hold
        ' the special and extended-hours reasons. Any other value, including NANNY, leaves the
        ' code at 0 and both column names empty.
        Select Case vTypeOfCare

            Case "BSC"
                typeOfCareCode = 1
                sqlJustification = "CCBSpecialReasonBefore"
                sqlExtended = "ExtendedHoursReasonBefore"

            Case "ASC"
                typeOfCareCode = 2
                sqlJustification = "CCBSpecialReasonAfter"
                sqlExtended = "ExtendedHoursReasonAfter"

            Case "VAC"
                typeOfCareCode = 3
                sqlJustification = "CCBSpecialReasonVac"
                sqlExtended = "ExtendedHoursReasonVac"

            Case "LDC"
                typeOfCareCode = 0
                sqlJustification = "CCBSpecialReason"
                sqlExtended = "ExtendedHoursReason"

            Case "FDC"
                typeOfCareCode = 8
                sqlJustification = "CCBSpecialReason"
                sqlExtended = "ExtendedHoursReason"

            Case "OCC"
                typeOfCareCode = 5
                sqlJustification = "CCBSpecialReason"
                sqlExtended = "ExtendedHoursReason"

        End Select
        ' The same filter on approval, child, week and enrolment is reused for every Transactions
        ' sum below, so all the figures describe one child's enrolment in one week.
        For Each attRow As dsAttendances.DispAttendencesRow In table.Rows
            If attRow.Selected = True Then

                sqlWhere = String.Format(sqlString, attRow.CCBApprovalID, attRow.ChildID.ToString, attRow.YearWeek, attRow.FaCSIAEnrolmentID)
                'Absent days
                Dim dayCountSql As String = String.Concat("[select distinct DAY from Transactions where ", sqlWhere, " AND Transactions.Absent = ", CInt(True), "]. as a")

                ' The bracketed text, followed by ". as a", is used as a derived table, so
                ' Count(*) counts distinct absent days rather than absent transactions; CInt(True)
                ' is -1 in VB.
                stmCount = CInt(GetData("Count(*) ", dayCountSql, ""))

                ' A missing weekly fee counts as 0, so the fee fields below start from zero rather
                ' than failing.
                feeForSelectHours = IIf(IsDBNull(attRow.WeeklyFee), 0, attRow.WeeklyFee)

                If Not IsDBNull(attRow.BookedHours) Then
                    dsHoursUsed = attRow.BookedHours
                Else
                    dsHoursUsed = 0
                End If


                ' Each sum goes through DecCheck, so an entry type with no rows adds 0 to the
                ' totals.
                dsStandardHoursJFA = DecCheck(GetData("Sum(Amount)", "Transactions", "EntryType = 6 and (CCB = -1) and " & sqlWhere))
                dsFeeForStandardHoursJFA = DecCheck(GetData("Sum(Amount)", "Transactions", "EntryType = 7 and (CCB = -1) and " & sqlWhere))
                ' Makeup days are left out of the charged JFA hours whether the flag is false or
                ' null, but the cap charge below includes them.
                dsChargedJFAStandardHours = DecCheck(GetData("Sum(Hours)", "Transactions", "EntryType = 2 and Jet = " & CInt(True) & " and (MakeUpDay = " & CInt(False) & " or MakeUpDay is null) and " & sqlWhere))
                'OSHC Cap
                dsOSHCCapCharge = DecCheck(GetData("Sum(Amount)", "Transactions", "EntryType = 2 and Jet = " & CInt(True) & " and " & sqlWhere))
                ' The fee for all charged JFA hours is set to the same cap charge, so the two
                ' fields always hold equal values.
                dsOSHCCapFees = dsOSHCCapCharge

                'Amount of owed for no charging
                dsTotalJFAFee = DecCheck(GetData("Sum(Amount)", "Transactions", "EntryType = 6 and Jet = " & CInt(True) & " and " & sqlWhere)) + dsOSHCCapFees
                '  Calculate how many children care was used for on a particular day
                dsMultipleChildCount = NumCheck(GetData(" DISTINCT Count([ChildID]) ", " CCBSummary ", " CCBSummary.BookedHours > 0 AND CCBSummary.FamilyID = " & attRow.FamilyID & " AND CCBSummary.YearWeek = '" & attRow.YearWeek & "'"))
                '  Calculate Number of Siblings using Childcare Services - set in CCBCenter Summary - used to record conditions at time of request
                dsMultipleChildCount = dsMultipleChildCount + NumCheck(GetData(" SiblingsInOtherCare ", " CCBSummary ", " CCBSummary.BookedHours > 0 AND CCBSummary.FamilyID = " & attRow.FamilyID & " AND CCBSummary.YearWeek = '" & attRow.YearWeek & "'"))
                ' Nominated hours come from the child's CCBSummary row for the week, looked up
                ' without the approval or enrolment filter.
                dsNominatedHours = NumCheck(GetData("EligibleHours", "CCBSummary", "ChildID = " & attRow.ChildID & " and YearWeek = '" & attRow.YearWeek & "'"))
                'code = 1, return 'CRK'
                'code = 2, return 'TFH'
                'else return ''
                Select Case NumCheck(GetData(sqlJustification, "CCBSummary", "ChildID = " & attRow.ChildID & " and YearWeek = '" & attRow.YearWeek & "'"))
                    Case 1
                        attRow.SpecialReason = "CRK"
                    Case 2
                        attRow.SpecialReason = "TFH"
                    Case Else
                        attRow.SpecialReason = ""

                End Select
                'code = 1, return 'CRK'
                'code = 2, return 'EXC'
                'else return ''
                Select Case NumCheck(GetData(sqlExtended, "CCBSummary", "ChildID = " & attRow.ChildID & " and YearWeek = '" & attRow.YearWeek & "'"))
                    Case 1
                        attRow.ExtendedHoursReason = "CRK"
                    Case 2
                        attRow.ExtendedHoursReason = "EXC"
                    Case Else
                        attRow.ExtendedHoursReason = ""

                End Select

                ' Both fee fields get the weekly fee unchanged.
                attRow.FeeForChargedStandardHours = feeForSelectHours
                attRow.FeeForAllChargedHours = feeForSelectHours
                ' For example a weekly fee of 300, entry type 6 amounts of 20 and entry type 7
                ' amounts of 5 give a total fee of 315.
                attRow.TotalFee = feeForSelectHours + dsStandardHoursJFA - dsFeeForStandardHoursJFA
                attRow.ChargedStandardHours = dsHoursUsed
                attRow.NumberOfAbsences = stmCount
                attRow.ClaimedPeriodsof24HourCare = vClaimPeriods
                attRow.ChargedJFAStandardHours = dsChargedJFAStandardHours
                attRow.FeeforChargedJFAStandardHours = dsOSHCCapCharge
                attRow.FeeForAllChargedJFAHours = dsOSHCCapFees
                attRow.TotalJFAFee = dsTotalJFAFee
                attRow.ClaimedMultipleChildCount = dsMultipleChildCount
                attRow.NominatedHours = dsNominatedHours
                ' The week ending is copied from the text box, so a generate click must have
                ' filled txtWeekEndingDate before this runs.
                attRow.WeekEnding = txtWeekEndingDate.Text
                attRow.TypeOfCareCode = typeOfCareCode
            End If
        Next

    End Sub
    ''' <summary>
    ''' Reads the care type again, generates the week's attendance through ag, binds the grid to the
    ''' result and offers the enrolment check when IDs are missing.
    ''' </summary>
    Private Sub cmdGetRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetRecords.Click
        lblRegoMsg.Text = ""

        ' The check compares text, so an empty box or any value that sorts before "0701" is
        ' refused before any data is read.
        If txtYearWeek.Text < "0701" Then
            MsgBox("Not a Valid Year Week Number", MsgBoxStyle.OkOnly, "Year/Week Number")
            Exit Sub
        End If
        '' Use base class properties to set Type of Child Care required to display and section of CCS Summary record
        Select Case clsCentreDetails.CentreType
            ' The centre type is read again here, so for single-type centres a click always uses
            ' the current centre settings even if the combo was changed.
            Case modPublicVars.TypeOfCentre.LongDayCare
                SelectedTypeOfCare = "LDC"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC

            Case modPublicVars.TypeOfCentre.Occasional
                SelectedTypeOfCare = "OCC"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
            Case modPublicVars.TypeOfCentre.FamilyDayCare
                SelectedTypeOfCare = "FDC"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC
            Case modPublicVars.TypeOfCentre.OSHC
                'prompt user to use correct combo box
                If cbTypeOfCare.Text = "" Then
                    ' Checking the text first stops SelectedItem from being read when nothing has
                    ' been picked.
                    MsgBox("Please Select a Type Of Care from the drop down list only - Thank You", MsgBoxStyle.OkOnly, "Type of Care")
                    Exit Sub
                End If
                SelectedTypeOfCare = cbTypeOfCare.SelectedItem.Col1.ToString
                CCBApprovalID = cbTypeOfCare.SelectedItem.Col2.ToString
            Case modPublicVars.TypeOfCentre.Nanny
                SelectedTypeOfCare = "NANNY"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDNAN

        End Select
        ''  Set Week ending in textbox
        txtWeekEndingDate.Text = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(txtYearWeek.Text))

        'show user that records are being constructed to send to CCS
        lblCurrentlyProcessing.Visible = True
        ' DoEvents lets the label repaint before the generator call, which blocks the UI thread
        ' until it returns.
        lblCurrentlyProcessing.Text = "Gathering Data - Please Wait . . . "
        Application.DoEvents()
        butLookForEnrolmentIds.Visible = False
        ' The generator rebuilds its AttendanceDataSet, and the grid is rebound to its
        ' CCMSAttendance table below.
        ag.GenerateAttendanceForWeek(txtYearWeek.Text, SelectedTypeOfCare, CCBApprovalID)

        ' When any enrolment ID is missing, the check button and message appear;
        ' butLookForEnrolmentIds_Click hides them again and runs this handler once more.
        If Not ag.AllEnrolmentIDsFound Then
            butLookForEnrolmentIds.Visible = True
            lblRegoMsg.Visible = True
            lblRegoMsg.Text = "IDs Missing - Click Check Enrolments"
        End If
        If clsCentreDetails.KMLoginUserID <> "1001" Then ' only the tester account sees generated columns
            dgvAttendances.AutoGenerateColumns = False

        End If

        ' The grid is bound directly to the generator's table, so edits to the grid rows change
        ' the rows ag later uploads.
        dgvAttendances.DataSource = ag.AttendanceDataSet.Tables("CCMSAttendance")


        ' Any error from sorting by the ChildsName column is ignored, and the grid then stays in
        ' table order.
        Try
            dgvAttendances.Sort(Me.ChildsName, System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception

        End Try

        lblCurrentlyProcessing.Visible = False


    End Sub

    ''' <summary>
    ''' Selects every grid row; butSendRecords_Click reads this selection to decide which rows are
    ''' uploaded.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        Dim rowIndex As Integer

        For rowIndex = 0 To dgvAttendances.Rows.Count - 1
            dgvAttendances.Rows(rowIndex).Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Keeps the care type and approval ID in step with the OSHC combo as soon as the user picks an
    ''' item.
    ''' </summary>
    Private Sub cbTypeOfCare_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbTypeOfCare.SelectedValueChanged
        SelectedTypeOfCare = cbTypeOfCare.SelectedItem.Col1.ToString
        CCBApprovalID = cbTypeOfCare.SelectedItem.Col2.ToString

    End Sub

    Private Sub CheckRegistationDate(inDate As Date)


    End Sub

    ''' <summary>
    ''' Checks the registration against the week ending, copies the grid selection into the data
    ''' rows, names a batch and uploads the selected rows through ag.
    ''' </summary>
    Private Sub butSendRecords_Click(sender As Object, e As EventArgs) Handles butSendRecords.Click
        Dim safeDate As Boolean = True
        Dim RegoMsg As String = Nothing
        'Check registration date against service approval id
        Dim dtWeekEnding As Date = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(txtYearWeek.Text))

        ' CheckRegoDate is given RegoMsg as an argument; the expiry comparisons below run only
        ' when it returns false.
        If Not CheckRegoDate(dtWeekEnding, CCBApprovalID, RegoMsg) Then
            safeDate = False
        End If
        If Not safeDate Then

            ' The reminder appears only when the week ending is more than seven days past the
            ' expiry date, and it hides the enrolment check button.
            If dtWeekEnding.AddDays(-7) > clsCentreDetails.SupportExpiryDate Then

                RegoMsg = "Reminder: Your registration expires on " & clsCentreDetails.SupportExpiryDate.ToString("dd\/MM\/yyyy")

                lblRegoMsg.Visible = True
                lblRegoMsg.Text = RegoMsg
                butLookForEnrolmentIds.Visible = False
            End If

            ' The upload stops whenever the week ending is later than seven days before expiry;
            ' for example, a week ending three days before expiry gives 3 + 7 > 0 days, so it is
            ' refused. Any week that shows the reminder above is also refused here.
            If dtWeekEnding.AddDays(7) > clsCentreDetails.SupportExpiryDate Then
                MsgBox("System currently not registered." & vbCrLf & " Cannot upload attendances for a date that exceeds your expiry date" & vbCrLf & "Check  Settings - Centre Details - CCS tab")
                Exit Sub
            End If
        End If

        'show user that records are being processed to CCS
        lblCurrentlyProcessing.Visible = True
        lblCurrentlyProcessing.Text = "Currently Processing - Please Wait (May take a while) . . . "
        Application.DoEvents()

        'Mark all rows that have been selected
        Dim drv As DataRowView = Nothing

        ' Every bound row gets Selected set to true or false, so choices from an earlier send do
        ' not carry over; rows with no bound item, such as the new-row line, are skipped.
        For Each row As DataGridViewRow In dgvAttendances.Rows

            If row.Selected = True Then
                If Not row.DataBoundItem Is Nothing Then
                    drv = CType(row.DataBoundItem, DataRowView)
                    drv.Item("Selected") = True
                End If
            Else
                'set them all to false just in case the user decided not to send them
                If Not row.DataBoundItem Is Nothing Then
                    drv = CType(row.DataBoundItem, DataRowView)
                    drv.Item("Selected") = False
                End If
            End If

        Next

        ' Seconds are added here, unlike the load-time name, so two sends in different seconds get
        ' different batch names.
        txtBatchName.Text = "BATCH" & DatePart(DateInterval.Year, System.DateTime.Today, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) & Format(DatePart(DateInterval.Month, System.DateTime.Today, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1), "00") & DatePart(DateInterval.Day, System.DateTime.Today, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) & DatePart(DateInterval.Hour, System.DateTime.Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) & DatePart(DateInterval.Minute, System.DateTime.Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) & DatePart(DateInterval.Second, System.DateTime.Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

        ' Uses the current care type and approval ID; if the combo changed after generation, these
        ' may differ from the ones used to build the rows.
        ag.UploadSelectedAttendances(modPublicVars.SendMode.Periodical, txtBatchName.Text, CCBApprovalID, SelectedTypeOfCare)

        'Saves to MDB under Attendace Record and Transactions and CCBSummary

        lblCurrentlyProcessing.Text = "Processing Complete"
        ' Starts empty, and a non-empty string compares greater than "", so only text present
        ' after SetAuthorisedPersonDetails turns the label red and adds it to the message.
        Dim authorisedPerson As String = ""
        SetAuthorisedPersonDetails(CCBApprovalID, authorisedPerson)
        If authorisedPerson > "" Then
            'nag user 
            lblCurrentlyProcessing.BackColor = Color.Red
            lblCurrentlyProcessing.Text = "Processing Complete" & " - " & authorisedPerson
        End If

        'mark rows in grid as synchronized and uploaded
        Try
            For Each row As DataGridViewRow In dgvAttendances.Rows

                If Not row.DataBoundItem Is Nothing Then
                    drv = CType(row.DataBoundItem, DataRowView)
                    MsgBox(drv, MsgBoxStyle.OkOnly, "")
                    If Not IsDBNull(drv.Item("Selected")) Then
                        If IsDBNull(drv.Item("Selected")) Then

                            Dim synResult As String = ""

                            synResult = Attendances_Synchronize(ag.AttendanceDataSet, drv("BatchNumber"), CCBApprovalID)

                            synResult = Trim(synResult)
                            If Trim(synResult) = "" Then

                                drv("Errors") = ""
                            End If
                        End If
                    End If
                End If
            Next

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Colours the whole row, but only while one of the status columns is being formatted.
    ''' </summary>
    Private Sub dgvAttendances_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvAttendances.CellFormatting
        If dgvAttendances.Columns(e.ColumnIndex).Name = "Uploaded" OrElse dgvAttendances.Columns(e.ColumnIndex).Name = "Synchronized" OrElse dgvAttendances.Columns(e.ColumnIndex).Name = "Errors" Then

            Dim drv As DataRowView = CType(dgvAttendances.Rows(e.RowIndex).DataBoundItem, DataRowView)

            ' Errors take priority over Synchronized, which takes priority over Uploaded; a DBNull
            ' error converts to "" through ToString, so it counts as no error.
            If Trim(drv("Errors").ToString) <> "" Then

                dgvAttendances.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Red
            ElseIf Not IsDBNull(drv("Synchronized")) AndAlso CBool(drv("Synchronized")) Then
                dgvAttendances.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LightGreen
            ElseIf Not IsDBNull(drv("Uploaded")) AndAlso CBool(drv("Uploaded")) Then
                dgvAttendances.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Beige
            Else
                dgvAttendances.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shows the end-week controls only while the box is checked.
    ''' </summary>
    Private Sub chkIncEndWeek_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncEndWeek.CheckedChanged
        lblYearWeekEnd.Visible = chkIncEndWeek.Checked
        lblWeekEndingEnd.Visible = chkIncEndWeek.Checked
        txtWeekEndingDateEnd.Visible = chkIncEndWeek.Checked
        txtYearWeekEnd.Visible = chkIncEndWeek.Checked

        ' Clearing the end week makes later child or weekday generation stop at the check against
        ' "0701" until a new end week is entered.
        If chkIncEndWeek.Checked = False Then
            txtYearWeekEnd.Text = ""
        End If
        GroupBox1.Visible = chkIncEndWeek.Checked

    End Sub


    ''' <summary>
    ''' Generates attendance across a start and end week for the child in the first selected grid
    ''' row.
    ''' </summary>
    Private Sub btnSelectedChild_Click(sender As Object, e As EventArgs) Handles btnSelectedChild.Click
        Dim childID As Integer = 0

        ' With no row selected, childID stays 0 and the handler does nothing.
        If dgvAttendances.SelectedRows.Count > 0 Then
            Dim drv As DataRowView = DirectCast(dgvAttendances.SelectedRows(0).DataBoundItem, DataRowView)
            childID = CInt(drv.Item("ChildID"))
        End If

        If childID > 0 Then
            lblRegoMsg.Text = ""

            ' Both the start and end weeks must pass the same text check before anything is
            ' generated.
            If txtYearWeek.Text < "0701" Then
                MsgBox("Not a Valid Year Week Number", MsgBoxStyle.OkOnly, "Year/Week Number")
                Exit Sub
            End If
            If txtYearWeekEnd.Text < "0701" Then
                MsgBox("Not a Valid Year Week Number", MsgBoxStyle.OkOnly, "Year/Week Number")
                Exit Sub
            End If

            '' Use base class properties to set Type of Child Care required to display and section of CCS Summary record
            Select Case clsCentreDetails.CentreType
                ' Only long day care, occasional and OSHC are handled here; other centre types
                ' keep the care type and approval ID already in the fields from LoadCombos or an
                ' earlier click.
                Case modPublicVars.TypeOfCentre.LongDayCare
                    SelectedTypeOfCare = "LDC"
                    CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC

                Case modPublicVars.TypeOfCentre.Occasional
                    SelectedTypeOfCare = "OCC"
                    CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
                Case modPublicVars.TypeOfCentre.OSHC

                    If cbTypeOfCare.Text = "" Then
                        MsgBox("Please Select a Type Of Care from the drop down list only - Thank You", MsgBoxStyle.OkOnly, "Type of Care")
                        Exit Sub
                    End If
                    SelectedTypeOfCare = cbTypeOfCare.SelectedItem.Col1.ToString
                    CCBApprovalID = cbTypeOfCare.SelectedItem.Col2.ToString
            End Select
            ''  Set Week ending in textbox
            Dim dtWeekEnding As Date = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(txtYearWeek.Text))
            ' Both week endings are six days after the date GetMondayDateFromYW returns for their
            ' week, and both are shown in the text boxes.
            Dim dtWeekEndingEnd As Date = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(txtYearWeekEnd.Text))
            txtWeekEndingDate.Text = dtWeekEnding
            txtWeekEndingDateEnd.Text = dtWeekEndingEnd

            'show user that records are being constructed to send to CCS
            lblCurrentlyProcessing.Visible = True
            lblCurrentlyProcessing.Text = "Gathering Data - Please Wait . . . "
            Application.DoEvents()
            ' Replaces the generator's dataset, so the grid now shows only this child's rows for
            ' the range, and a later send uploads from these rows.
            ag.GenerateAttendanceForKid(txtYearWeek.Text, txtYearWeekEnd.Text, childID, SelectedTypeOfCare, CCBApprovalID)

            If clsCentreDetails.KMLoginUserID <> "1001" Then ' only the tester account sees generated columns
                dgvAttendances.AutoGenerateColumns = False

            End If

            dgvAttendances.DataSource = ag.AttendanceDataSet.Tables("CCMSAttendance")


            ' Unlike the weekly generation, this sort is not wrapped in Try, so an error from it
            ' stops the handler with the processing label still shown.
            dgvAttendances.Sort(Me.ChildsName, System.ComponentModel.ListSortDirection.Ascending)

            lblCurrentlyProcessing.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Generates attendance for one weekday chosen in cmbDays across the start and end weeks.
    ''' </summary>
    Private Sub btnByDay_Click(sender As Object, e As EventArgs) Handles btnByDay.Click
        ' Index 0 is refused with a prompt, so only later entries can be used.
        If cmbDays.SelectedIndex > 0 Then
            'going to by DAY of WEEK
            lblRegoMsg.Text = ""
            If txtYearWeek.Text < "0701" Then
                MsgBox("Not a Valid Year Week Number", MsgBoxStyle.OkOnly, "Year/Week Number")
                Exit Sub
            End If
            If txtYearWeekEnd.Text < "0701" Then
                MsgBox("Not a Valid Year Week Number", MsgBoxStyle.OkOnly, "Year/Week Number")
                Exit Sub
            End If

            '' Use base class properties to set Type of Child Care required to display and section of CCS Summary record
            Select Case clsCentreDetails.CentreType
                Case modPublicVars.TypeOfCentre.LongDayCare
                    SelectedTypeOfCare = "LDC"
                    CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC

                Case modPublicVars.TypeOfCentre.Occasional
                    SelectedTypeOfCare = "OCC"
                    CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
                Case modPublicVars.TypeOfCentre.FamilyDayCare
                    SelectedTypeOfCare = "FDC"
                    CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC
                Case modPublicVars.TypeOfCentre.OSHC

                    If cbTypeOfCare.Text = "" Then
                        MsgBox("Please Select a Type Of Care from the drop down list only - Thank You", MsgBoxStyle.OkOnly, "Type of Care")
                        Exit Sub
                    End If
                    SelectedTypeOfCare = cbTypeOfCare.SelectedItem.Col1.ToString
                    CCBApprovalID = cbTypeOfCare.SelectedItem.Col2.ToString
            End Select
            ''  Set Week ending in textbox
            Dim dtWeekEnding As Date = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(txtYearWeek.Text))
            Dim dtWeekEndingEnd As Date = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(txtYearWeekEnd.Text))
            txtWeekEndingDate.Text = dtWeekEnding
            txtWeekEndingDateEnd.Text = dtWeekEndingEnd

            'show user that records are being constructed to send to CCS
            lblCurrentlyProcessing.Visible = True
            lblCurrentlyProcessing.Text = "Gathering Data - Please Wait . . . "
            Application.DoEvents()
            ' The generator is given the combo index plus one, so index 1 is passed as 2.
            ag.GenerateAttendanceForWeekday(txtYearWeek.Text, txtYearWeekEnd.Text, (cmbDays.SelectedIndex + 1), SelectedTypeOfCare, CCBApprovalID)

            If clsCentreDetails.KMLoginUserID <> "1001" Then ' only the tester account sees generated columns
                dgvAttendances.AutoGenerateColumns = False

            End If

            dgvAttendances.DataSource = ag.AttendanceDataSet.Tables("CCMSAttendance")


            dgvAttendances.Sort(Me.ChildsName, System.ComponentModel.ListSortDirection.Ascending)

            lblCurrentlyProcessing.Visible = False

        Else
            MsgBox("Please select a day")
        End If
    End Sub

    ''' <summary>
    ''' Runs the enrolment repair for each generated row with an empty enrolment ID, then repeats
    ''' the weekly generation so the grid shows the updated IDs.
    ''' </summary>
    Private Sub butLookForEnrolmentIds_Click(sender As Object, e As EventArgs) Handles butLookForEnrolmentIds.Click
        For Each row As DataRow In ag.AttendanceDataSet.Tables("CCMSAttendance").Rows
            ' A child with several such rows in the same week is repaired once for each row.
            If dbNullCheck(row("FaCSIAEnrolmentID")) = "" Then
                UpdateEnrolmentIDForChildYearWeek(row("ChildID"), row("YearWeek"), row("ChildsFullName"))
            End If
        Next
        butLookForEnrolmentIds.Visible = False
        lblRegoMsg.Visible = False
        ' Calls the weekly handler directly, so its year-week and care-type checks run again.
        cmdGetRecords_Click(cmdGetRecords, System.EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Loads a child's fee-generated Transactions for one week, deletes fee rows that have no entry
    ''' or attendance link, fills in missing type of care and enrolment IDs, and saves the changes
    ''' in a single Update.
    ''' </summary>
    Private Sub UpdateEnrolmentIDForChildYearWeek(inChildID As Long, inYearWeek As String, ChildsFullName As String)
        'This gets all transactions in a week that have AttendanceID = "" and no EnrolmentID most likely has time missing - meals, extras, sessions
        Using cn As New OleDbConnection(gblConnectionString)

            ' OleDb matches ? placeholders by position, so the two parameters must be added in
            ' this order.
            Dim sqltrans As String = "Select * from Transactions Where ChildID = ? and YearWeek = ? and FeeGenerated = -1 "
            Using ad As New OleDbDataAdapter(sqltrans, cn)
                ad.SelectCommand.Parameters.AddWithValue("ChildID", inChildID)
                ad.SelectCommand.Parameters.AddWithValue("YearWeek", If(inYearWeek, ""))
                ' The command builder creates the update and delete commands that ad.Update uses,
                ' based on this select statement.
                Dim cbd As OleDbCommandBuilder = New OleDbCommandBuilder(ad)
                Using ds As DataSet = New DataSet("tblAttendances")
                    'fill the data set
                    ad.Fill(ds, "tblAttendances")
                    ' An exception anywhere in the loop goes straight to the empty Catch, so
                    ' ad.Update is skipped and none of the row changes are saved.
                    Try
                        cn.Open()
                        For Each row As DataRow In ds.Tables("tblAttendances").Rows
                            ' Only fee entries are changed; other entry types are loaded but left
                            ' as they are.
                            If row("EntryType") = modPublicVars.EntryTypes.Fees Then
                                ' A fee row with EntryID 0 and no attendance ID is only marked for
                                ' deletion, and ad.Update removes it from the table.
                                If NumCheck(row("EntryID")) = 0 And dbNullCheck(row("AttendanceID")) = "" Then
                                    Dim tID As Long = row("ID")
                                    row.Delete()
                                Else
                                    ' The type of care is read from the session's classification,
                                    ' using EntryID as the session ID.
                                    If dbNullCheck(row("TOC")) = "" Then
                                        'populate the toc
                                        row("TOC") = gblDBConnector.GetSQLValue("SELECT Classifications.TypeOfCare FROM Sessions INNER JOIN Classifications ON Sessions.ClassID = Classifications.ID Where Sessions.ID = " & row("EntryID"))

                                    End If

                                    ' The enrolment lookup uses the type of care filled in just
                                    ' above, so the TOC step has to come first.
                                    If dbNullCheck(row("EnrolmentID")) = "" Then

                                        ' Looks up the enrolment from the child, the transaction
                                        ' date and the type of care; FaCSIAEnrolmentID is read
                                        ' from the returned row.
                                        Dim dr As DataRow = DataEntryGenerator.GetEnrolmentDetails(row("ChildID"), row("TransDate"), row("TOC"))

                                        row("EnrolmentID") = dr("FaCSIAEnrolmentID").ToString
                                        ' When the lookup gives no ID, the user is told about the
                                        ' child and date, and the row keeps the empty value.
                                        If dbNullCheck(row("EnrolmentID")) = "" Then
                                            MsgBox("Please check that " & ChildsFullName & " has NO Enrolment for " & DateCheck(row("Transdate")), MsgBoxStyle.OkOnly, "Enrolment Not Found")

                                        End If
                                    End If
                                End If
                            End If

                        Next

                        'Save the adapter:
                        ad.Update(ds, "tblAttendances")

                    Catch ex As Exception

                    End Try

                End Using

            End Using
        End Using
    End Sub

End Class
