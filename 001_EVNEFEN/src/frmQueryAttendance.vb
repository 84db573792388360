''' <summary>
''' Lists attendance records held in the local CCMSAttendance table, either for one week ending or
''' for an inclusive range of weeks, and keeps that table, CCMSSessions, CCBSummary and Transactions
''' in step with the CCMSAttendanceInterface web service. The week text boxes feed two consumers:
''' the date filter in FillListView and the week loop in butSynchronizeWithFaHSCIA_Click, which
''' calls SynchronizeAttendancesWithFaHSCIA once per week and then reloads the list. Cancelling
''' selected rows calls modCCMS.Attendances_Cancel and then re-downloads each row through
''' SynchronizeAttendancesWithFaHSCIASingle. btnUpdateCCB_Click copies the CCB percentage and
''' part-time loading shown in the list into CCBSummary. When the form is built with the
''' two-argument constructor, it runs one named task as soon as it becomes visible and closes itself
''' when that task ends. FillListView fixes the list's sub-item positions, and every other handler
''' reads them back by index.
''' </summary>
Public Class frmQueryAttendance

    Private cmdCommand As OleDb.OleDbCommandBuilder
    Private daAttendance As OleDb.OleDbDataAdapter
    Private dsAttendance As New DataSet
    Private dtAttendance As New DataTable
    Private SelectedTypeOfCare As String
    Private SelectedCCBApprovalID As String
    Private ServiceApprovalDate As Date
    ''' <summary>
    ''' True only while the form runs unattended from the two-argument constructor. It suppresses
    ''' some message boxes and makes the sync and CCB update handlers close the form when they
    ''' finish. The Closing handler resets it so that a later VisibleChanged event does not start
    ''' the task again.
    ''' </summary>
    Private RunUpdate As Boolean = False
    ''' <summary>
    ''' Holds the task name that the VisibleChanged handler matches literally, either "Sync
    ''' Attendances" or "Update CCB". Any other text leaves an unattended form idle.
    ''' </summary>
    Private RunWhichTask As String = ""
    ''' <summary>
    ''' Set to True before each week's sync. SynchronizeAttendancesWithFaHSCIA sets it to False when
    ''' fewer attendances came back from the service than were stored locally for that week. The
    ''' range loop reads it to decide whether to make one retry.
    ''' </summary>
    Private AutoUpdateSuccess As Boolean = True
    ''' <summary>
    ''' Connection created on Load together with the adapter and command builder held in the fields
    ''' above. The list and sync methods open their own connections rather than this one.
    ''' </summary>
    Private cn As System.Data.OleDb.OleDbConnection
    Private autoRunComplete As Boolean = False

    ''' <summary>
    ''' Interactive use. RunUpdate stays False, so the form acts only on button clicks and never
    ''' closes itself.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Used for unattended runs. When AutoUpdate is True, it presets a week range from
    ''' clsCentreDetails.CCMSStartWeek up to the week that clsYearWeekDates.getYearWeekNumber
    ''' returns for today with offset -1. Whichever task then runs acts on that whole range without
    ''' any input from the user.
    ''' </summary>
    Public Sub New(ByVal AutoUpdate As Boolean, ByVal RunTask As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        RunUpdate = AutoUpdate
        RunWhichTask = RunTask
        If RunUpdate Then
            ' The box is checked before the week texts are assigned. Checking it raises
            ' CheckedChanged, which shows the end-week controls. It also lets
            ' txtYearWeekEnd_TextChanged fill the end date when the end week is assigned below,
            ' because that handler acts only while the box is checked.
            chkIncEndWeek.Checked = True
            txtYearWeekEnd.Visible = True
            lblYearWeekEnd.Visible = True
            lblWeekEndingEnd.Visible = True
            ' Assigning this text raises txtYearWeek_TextChanged, which validates the week and
            ' fills txtWeekEndingDate. The box does not have focus at this point, so an invalid
            ' start week raises a message box.
            txtYearWeek.Text = clsCentreDetails.CCMSStartWeek
            txtYearWeekEnd.Text = clsYearWeekDates.getYearWeekNumber(Date.Today, -1)
            ' The end date is set again from the end week, as six days after the date
            ' GetMondayDateFromYW returns for it. This is the same rule the TextChanged handlers
            ' use.
            txtWeekEndingDateEnd.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeekEnd.Text)))
        End If
    End Sub

    ''' <summary>
    ''' Starts the unattended task when the form is shown. VisibleChanged also fires when the form
    ''' is hidden or closed, which is why the Closing handler clears RunUpdate. Both tasks close the
    ''' form themselves while RunUpdate is True.
    ''' </summary>
    Private Sub frmQueryAttendance_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        ' The sync path validates the weeks, downloads each week, reloads the list and then closes
        ' the form. Closing clears RunUpdate, so the Update CCB check below is False afterwards
        ' and the two tasks never run in one pass.
        If RunUpdate And RunWhichTask = "Sync Attendances" Then
            Me.butSynchronizeWithFaHSCIA_Click(Me.butSynchronizeWithFaHSCIA, System.EventArgs.Empty)
        End If

        ' Lets pending paint and input messages run between the two task checks, so the form is
        ' drawn before a long database run starts.
        System.Windows.Forms.Application.DoEvents()

        If RunUpdate And RunWhichTask = "Update CCB" Then

            ' Update CCB works from the rows in the list view, so the list must first be filled
            ' for the preset week range.
            Me.FillListView()

            ' Lets the newly filled list paint before the CCB update starts its row loop.
            System.Windows.Forms.Application.DoEvents()

            ' Called directly with the button as sender; the handler ignores both arguments.
            ' Because RunUpdate is True, the handler closes the form once every row has been
            ' processed.
            Me.btnUpdateCCB_Click(Me.btnUpdateCCB, System.EventArgs.Empty)
        End If

    End Sub

    ''' <summary>
    ''' Builds a connection, an adapter over the whole CCMSAttendance table and a command builder
    ''' for that adapter. It then sizes the form to the parent form's client height less 250 pixels
    ''' and pins it to the top-left corner.
    ''' </summary>
    Private Sub frmQueryAttendance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.cn = New System.Data.OleDb.OleDbConnection(gblConnectionString)
        Me.daAttendance = New OleDb.OleDbDataAdapter("Select * from CCMSAttendance", Me.cn)
        Me.cmdCommand = New OleDb.OleDbCommandBuilder(Me.daAttendance)
        Me.Height = Me.ParentForm.ClientSize.Height - 250
        Me.Top = 0
        Me.Left = 0

        ' The comparison is evaluated first and its result is assigned, so the cancel button is
        ' visible only while clsCentreDetails.DeactivateCCMS is False.
        butCancel.Visible = clsCentreDetails.DeactivateCCMS = False

    End Sub

    ''' <summary>
    ''' Cancels each selected attendance through modCCMS.Attendances_Cancel after a single
    ''' confirmation, then re-downloads that attendance so the local row and its sessions match the
    ''' service. It uses the sub-item positions laid down by FillListView: 1 approval ID, 3
    ''' enrolment ID, 4 attendance ID, 5 week ending and 11 attendance status.
    ''' </summary>
    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Dim UserResponse As MsgBoxResult
        Dim i As Integer
        ' The prompt names the child only when exactly one row is selected. With no rows selected
        ' the general prompt still appears, and answering Yes then does nothing because the copied
        ' list is empty.
        If lvAttendanceDetails.SelectedItems.Count = 1 Then
            UserResponse = MsgBox("          Cancel this Attendance for (" & _
                                        Me.lvAttendanceDetails.SelectedItems(0).Text & ")?               ", _
                                        MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "CANCEL ATTENDANCE")
        Else
            UserResponse = MsgBox("          Cancel selected attendances?               ", _
                                        MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "CANCEL ATTENDANCE")
        End If

        Dim itmX As ListViewItem
        ' The selection is copied into an ArrayList so the loop works on a fixed snapshot while it
        ' recolours rows and the resync changes the data. The elements are held as Object, so the
        ' property calls on them below are late bound.
        Dim itmXCollection As New ArrayList
        For Each itmX In Me.lvAttendanceDetails.SelectedItems
            itmXCollection.Add(itmX)
        Next

        ' On No, nothing is sent to the service and the progress label is hidden below.
        If UserResponse = MsgBoxResult.Yes Then
            lblProgressMessage.Visible = True
            ' i starts at 0 from its declaration and advances only at the end of a pass. An
            ' exception therefore leaves the loop before the failing row is counted.
            While i < itmXCollection.Count

                Try
                    ' The colour is cleared first, so a row left uncoloured after an exception
                    ' shows which record stopped the run.
                    itmXCollection(i).BackColor = System.Drawing.Color.Empty
                    lblProgressMessage.Text = "Cancelling record " & (i + 1)
                    ' The arguments are the approval ID, enrolment ID and attendance ID from
                    ' sub-items 1, 3 and 4. The result goes into returnMessage, which is declared
                    ' outside this class, and the code below tests it as a Boolean.
                    returnMessage = modCCMS.Attendances_Cancel(itmXCollection(i).SubItems(1).Text, itmXCollection(i).SubItems(3).Text, itmXCollection(i).SubItems(4).Text)
                    ' The resync runs whatever the cancel returned. It deletes the local
                    ' attendance and its sessions and fetches them again by attendance ID, so the
                    ' stored row matches the service before the summary is adjusted.
                    SynchronizeAttendancesWithFaHSCIASingle(itmXCollection(i).SubItems(4).Text)
                    If returnMessage Then

                        ' The CCB summary is adjusted only after a successful cancel, using the
                        ' approval ID, the enrolment ID and the week-ending date shown in sub-item
                        ' 5.
                        CancelAttendanceUpdateSummary(itmXCollection(i).SubItems(1).Text, _
                            itmXCollection(i).SubItems(3).Text, DateCheck(itmXCollection(i).SubItems(5).Text))

                        ' The status changes only in the list view, not in the database.
                        ' btnUpdateCCB_Click therefore skips this row until the list is reloaded.
                        ' Green marks a successful cancel; red marks a cancel that returned False.
                        itmXCollection(i).SubItems(11).Text = "Cancelling"
                        itmXCollection(i).BackColor = System.Drawing.Color.LightGreen
                    Else
                        itmXCollection(i).BackColor = System.Drawing.Color.Red
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                    lvAttendanceDetails.Enabled = True
                    Exit Sub
                End Try
                i = i + 1

            End While
            ' This message appears once the loop finishes, whether or not some rows turned red.
            MsgBox("Cancel Complete " & vbNewLine & "Synchronize Complete", , "New Feature")

        End If
        ' Reached after either answer, but not after an exception, which returns earlier.
        lblProgressMessage.Visible = False


    End Sub

    ''' <summary>
    ''' Opens the default instance of frmQuerySessions as an MDI child of frmMDIParent for the
    ''' double-clicked row. It passes the attendance ID from sub-item 4 and the child name from the
    ''' item text. A double-click selects the row under the pointer, so SelectedItems(0) is that
    ''' row.
    ''' </summary>
    Private Sub lvAttendanceDetails_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvAttendanceDetails.MouseDoubleClick
        frmQuerySessions.MdiParent = frmMDIParent
        frmQuerySessions.AttendanceID = lvAttendanceDetails.SelectedItems(0).SubItems(4).Text
        frmQuerySessions.ChildsName = lvAttendanceDetails.SelectedItems(0).SubItems(0).Text
        frmQuerySessions.Show()


    End Sub

    ''' <summary>
    ''' Keeps the cancel button's caption in step with the selection: the child's name for one row,
    ''' a general caption for several, and plain Cancel for none.
    ''' </summary>
    Private Sub lvAttendanceDetails_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvAttendanceDetails.SelectedIndexChanged
        If lvAttendanceDetails.SelectedItems.Count = 0 Then
            butCancel.Text = "Cancel"
        Else
            If lvAttendanceDetails.SelectedItems.Count = 1 Then
                butCancel.Text = "Cancel " & lvAttendanceDetails.SelectedItems(0).SubItems(0).Text
            Else
                If lvAttendanceDetails.SelectedItems.Count > 1 Then
                    butCancel.Text = "Cancel Selected Attendances"
                End If
            End If
        End If
        ' Labels left over from an earlier run are hidden on any change of selection.
        lblProgressMessage.Visible = False
        lblRecordCounter.Visible = False

    End Sub
    ''' <summary>
    ''' Recomputes the start week-ending date whenever the week number changes. An invalid week
    ''' clears the date, so the list and sync never use a date left over from an earlier valid week.
    ''' </summary>
    Private Sub txtYearWeek_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYearWeek.TextChanged
        If Not clsYearWeekDates.ValidateYearWeek(Me.txtYearWeek.Text) Then
            ' The warning is skipped while the box has focus, so partial entries typed by the user
            ' do not raise a message at each keystroke. It appears when the text is set from code,
            ' as the constructor does.
            If Not txtYearWeek.Focused Then
                MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
            End If
            ' The empty date makes a later list or single-week sync fail on the date rather than
            ' quietly using a stale week.
            Me.txtWeekEndingDate.Clear()
            Exit Sub
        Else
            ' The week ending is six days after the date GetMondayDateFromYW returns for the week
            ' number. DateAdd returns a Date, and assigning it to the text box converts it to text
            ' in the current culture's format.
            Me.txtWeekEndingDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek.Text)))
        End If
    End Sub
    ''' <summary>
    ''' Applies the start-week rule to the end of the range, but only while the range box is
    ''' checked. When the box is unchecked, the end date is left as it was and both the queries and
    ''' the sync ignore it.
    ''' </summary>
    Private Sub txtYearWeekEnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYearWeekEnd.TextChanged
        If chkIncEndWeek.Checked Then
            If Not clsYearWeekDates.ValidateYearWeek(Me.txtYearWeekEnd.Text) Then
                If Not txtYearWeekEnd.Focused Then
                    MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
                End If
                Me.txtWeekEndingDateEnd.Clear()
                Exit Sub
            Else
                Me.txtWeekEndingDateEnd.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeekEnd.Text)))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the list from CCMSAttendance joined to CCMSEnrolments. Children is left-joined, so
    ''' an attendance whose enrolment has no matching child still appears, with a blank name.
    ''' WeekDay of -1 means no weekday filter; any value of 0 or more keeps only attendances that
    ''' have at least one session on that weekday. The other handlers read the sub-item order built
    ''' here by index, so adding or moving a column means changing those indexes too.
    ''' </summary>
    Private Sub FillListView(Optional ByVal WeekDay As Integer = -1)
        Dim str1 As String
        Dim cmd As OleDb.OleDbCommand = Nothing
        Dim rdr As OleDb.OleDbDataReader
        Dim lvItem As ListViewItem
        Try

            cmd = New OleDb.OleDbCommand()
            With cmd
                ' Selects the display fields from CCMSAttendance plus the enrolment and child
                ' names and the child ID. CCBPaymentStatus appears twice in the column list, and
                ' the reader looks values up by name.
                str1 = "SELECT CCMSAttendance.FaCSIAAttendanceID," & _
                " CCMSAttendance.FaCSIAEnrolmentID," & _
                " CCMSAttendance.WeekEnding," & _
                " CCMSAttendance.ServiceProviderAttendanceReference, " & _
                " CCMSAttendance.CCBLDCPartTimeRate, " & _
                " CCMSAttendance.CCBPercentage, " & _
                " CCMSAttendance.FeeForChargedStandardHours, " & _
                " CCMSAttendance.CCBSchoolChild, " & _
                " CCMSAttendance.ClaimedMultipleChildCount, " & _
                " CCMSAttendance.CCBApprovalId, " & _
                " CCMSAttendance.AttendanceStatus, " & _
                " CCMSAttendance.CCBPaymentStatus, " & _
                " CCMSAttendance.JFAPaymentStatus, " & _
                " CCMSAttendance.CCBNumberofAbsencesPaid, " & _
                " CCMSAttendance.YTDAbsences, " & _
                " CCMSEnrolments.Type, " & _
                " CCMSEnrolments.Status, " & _
                " CCMSEnrolments.ChildLastName, " & _
                " CCMSEnrolments.ChildFirstName, " & _
                " Children.Surname, Children.FirstName, " & _
                " CCMSAttendance.CCBPaymentStatus, " & _
                " CCMSEnrolments.ChildID," & _
                " CCMSAttendance.CCBIneligibleReason, CCMSAttendance.JFAIneligibleReason," & _
                " CCMSAttendance.ServiceExempt, IncreaseEntitlementReason, CCBCalculationDetails," & _
                " DateUploaded, RecoveryPlanDate" & _
                " FROM (CCMSAttendance INNER JOIN CCMSEnrolments ON" & _
                " CCMSAttendance.FaCSIAEnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) " & _
                " LEFT JOIN Children ON CCMSEnrolments.ChildID = Children.ID  "

                ' With the range box checked, the filter is inclusive at both ends and compares
                ' only the date part of WeekEnding, which DATEVALUE extracts. Otherwise it matches
                ' one week ending exactly.
                If chkIncEndWeek.Checked Then
                    str1 &= " WHERE DATEVALUE(CCMSAttendance.WeekEnding) " & _
                            " >= " & SqlDate(DateCheck(Me.txtWeekEndingDate.Text))

                    str1 &= " and DATEVALUE(CCMSAttendance.WeekEnding) " & _
                            " <= " & SqlDate(DateCheck(Me.txtWeekEndingDateEnd.Text))
                Else


                    str1 &= " WHERE DATEVALUE(CCMSAttendance.WeekEnding) " & _
                            " = " & SqlDate(DateCheck(Me.txtWeekEndingDate.Text))
                End If

                ' Example: btnByDay_Click with combo index 1 passes 2, so the clause keeps
                ' attendances that have a CCMSSessions row where weekday(sessiondate) equals 2.
                ' Under Jet's default first day of the week (Sunday = 1), that is Monday.
                If WeekDay >= 0 Then
                    str1 &= " and exists (select 1 from ccmssessions where weekday(sessiondate)=" & _
                    WeekDay & " and ccmssessions.attendanceid = ccmsAttendance.FaCSIAAttendanceID) "
                End If


                ' Rows are sorted by week ending first, so a multi-week range lists each week as a
                ' block, and then by the child's surname and first name from Children.
                str1 &= " ORDER BY CCMSAttendance.WeekEnding, Children.Surname, Children.FirstName; "
                ' A fresh connection is opened on each call. The Finally block closes it, which
                ' also ends the reader.
                .Connection = New OleDb.OleDbConnection(gblConnectionString)
                .Connection.Open()
                .CommandType = CommandType.Text
                .CommandText = str1
                rdr = .ExecuteReader
                ' The list is cleared only after the query has succeeded, so a failed
                ' ExecuteReader leaves the previous rows on screen.
                Me.lvAttendanceDetails.Items.Clear()
                ' LDC and FDC approval IDs both display as the centre's own type. A family day
                ' care centre shows FDC for either ID, and any other centre shows LDC.
                Dim ProviderType As String = "LDC"
                If clsCentreDetails.CentreType = TypeOfCentre.FamilyDayCare Then
                    ProviderType = "FDC"
                End If
                Do While rdr.Read
                    Dim str2 As String = ""
                    ' Maps the row's approval ID to a care-type label by comparing it with each
                    ' configured approval ID. Select Case takes the first matching Case, so if two
                    ' configured IDs are equal the earlier label wins. An ID that matches none of
                    ' them leaves the label blank.
                    Select Case rdr("CCBApprovalId").ToString
                        Case clsCentreDetails.ServiceCCBApprovalIDLDC
                            str2 = ProviderType
                        Case clsCentreDetails.ServiceCCBApprovalIDOCC
                            str2 = "OCC"
                        Case clsCentreDetails.ServiceCCBApprovalIDBSC
                            str2 = "BSC"
                        Case clsCentreDetails.ServiceCCBApprovalIDASC
                            str2 = "ASC"
                        Case clsCentreDetails.ServiceCCBApprovalIDVAC
                            str2 = "VAC"
                        Case clsCentreDetails.ServiceCCBApprovalIDFDC
                            str2 = ProviderType
                    End Select


                    ' The item text is the Children surname and first name separated by two
                    ' spaces; a row with no matching child shows only the spaces. Sub-items follow
                    ' in a fixed order at positions 1 to 24.
                    lvItem = New ListViewItem(rdr("Surname").ToString & "  " & rdr("Firstname").ToString)
                    lvItem.SubItems.Add(rdr("CCBApprovalId").ToString)
                    lvItem.SubItems.Add(str2)
                    lvItem.SubItems.Add(rdr("FaCSIAEnrolmentID").ToString)
                    lvItem.SubItems.Add(rdr("FaCSIAAttendanceID").ToString)
                    lvItem.SubItems.Add(FormatDateTime(rdr("WeekEnding"), DateFormat.ShortDate).ToString)
                    ' The part-time rate is shown with the format ##0, so it is rounded to a whole
                    ' number; for example, 0.75 shows as 1. btnUpdateCCB_Click later parses this
                    ' displayed text.
                    lvItem.SubItems.Add(Format(DecCheck(rdr("CCBLDCPartTimeRate").ToString), "##0"))
                    ' The percentage and the fee are shown to two decimal places, so 12.5 appears
                    ' as 12.50. The raw text goes through DecCheck, and the result is then
                    ' formatted.
                    lvItem.SubItems.Add(Format(DecCheck(rdr("CCBPercentage").ToString), "##0.00"))
                    lvItem.SubItems.Add(Format(DecCheck(rdr("FeeForChargedStandardHours").ToString), "##0.00"))
                    lvItem.SubItems.Add(rdr("CCBSchoolChild").ToString)
                    lvItem.SubItems.Add(rdr("ClaimedMultipleChildCount").ToString)
                    lvItem.SubItems.Add(rdr("AttendanceStatus").ToString)
                    lvItem.SubItems.Add(rdr("CCBNumberofAbsencesPaid").ToString)
                    lvItem.SubItems.Add(rdr("YTDAbsences").ToString)
                    lvItem.SubItems.Add(rdr("ChildLastname").ToString & "  " & rdr("ChildFirstname").ToString)
                    lvItem.SubItems.Add(rdr("CCBPaymentStatus").ToString)
                    lvItem.SubItems.Add(rdr("CCBIneligibleReason").ToString)
                    lvItem.SubItems.Add(rdr("JFAIneligibleReason").ToString)
                    lvItem.SubItems.Add(rdr("ServiceExempt").ToString)
                    lvItem.SubItems.Add(rdr("IncreaseEntitlementReason").ToString)
                    lvItem.SubItems.Add(rdr("CCBCalculationDetails").ToString)
                    ' btnSelectedChild_Click and btnUpdateCCB_Click parse the child ID at sub-item
                    ' 21. It comes from CCMSEnrolments, not from the left-joined Children row.
                    lvItem.SubItems.Add(rdr("ChildID").ToString)
                    lvItem.SubItems.Add(rdr("ServiceProviderAttendanceReference").ToString)
                    ' Null upload and recovery-plan dates become empty text, so every row still
                    ' has the same number of sub-items.
                    If Not IsDBNull(rdr("DateUploaded")) Then
                        ' The escaped slashes in the format string are written as literal slashes
                        ' whatever the culture's date separator, giving day/month/year followed by
                        ' 24-hour time.
                        lvItem.SubItems.Add(CDate(rdr("DateUploaded")).ToString("dd\/MM\/yyyy HH:mm"))
                    Else
                        lvItem.SubItems.Add("")
                    End If
                    If Not IsDBNull(rdr("RecoveryPlanDate")) Then
                        lvItem.SubItems.Add(CDate(rdr("RecoveryPlanDate")).ToString("dd\/MM\/yyyy HH:mm"))
                    Else
                        lvItem.SubItems.Add("")
                    End If
                    Me.lvAttendanceDetails.Items.Add(lvItem)
                Loop
            End With
        Catch exc As Exception
            ' Any query or read error shows one message and leaves in the list whatever rows were
            ' added before it. The exception text is used as the message box title.
            MsgBox("Error While Listing Attendances from CCMS", , exc.Message)
        Finally
            ' Also runs after the Catch, so the connection is closed even when listing fails.
            cmd.Connection.Close()
            cmd = Nothing
        End Try
        lvAttendanceDetails.Columns(0).Width = 150
        lvAttendanceDetails.Columns(1).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lvAttendanceDetails.Columns(2).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lvAttendanceDetails.Columns(3).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvAttendanceDetails.Columns(4).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvAttendanceDetails.Columns(5).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvAttendanceDetails.Columns(6).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lvAttendanceDetails.Columns(7).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvAttendanceDetails.Columns(8).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvAttendanceDetails.Columns(9).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lvAttendanceDetails.Columns(10).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lvAttendanceDetails.Columns(11).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvAttendanceDetails.Columns(12).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lvAttendanceDetails.Columns(13).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lvAttendanceDetails.Columns(14).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lvAttendanceDetails.Columns(15).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lvAttendanceDetails.Columns(16).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lvAttendanceDetails.Columns(17).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lvAttendanceDetails.Columns(18).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lvAttendanceDetails.Columns(19).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lvAttendanceDetails.Columns(20).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lvAttendanceDetails.Columns(21).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvAttendanceDetails.Columns(22).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvAttendanceDetails.Columns(23).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvAttendanceDetails.Columns(24).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        ' This last loop sizes every column to its header text, replacing the widths set just
        ' above.
        For I As Integer = 0 To lvAttendanceDetails.Columns.Count - 1
            lvAttendanceDetails.Columns(I).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        Next
    End Sub

    ''' <summary>
    ''' Validates the week inputs, then downloads attendances for each week ending in the range, or
    ''' for the single week. Afterwards it reloads the list and shows the elapsed minutes and
    ''' seconds. In an unattended run it closes the form when done.
    ''' </summary>
    Private Sub butSynchronizeWithFaHSCIA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSynchronizeWithFaHSCIA.Click
        Dim StartTime As Date = Date.Now
        '
        If Not clsYearWeekDates.ValidateYearWeek(Me.txtYearWeek.Text) Then
            MsgBox("Year Week Number Not Valid", MsgBoxStyle.Information, "Entry Error")
            Exit Sub
        End If
        ' In range mode, the end week must also be valid before anything is downloaded.
        If chkIncEndWeek.Checked Then
            If Not clsYearWeekDates.ValidateYearWeek(Me.txtYearWeekEnd.Text) Then
                MsgBox("Year Week Number Not Valid", MsgBoxStyle.Information, "Entry Error")
                Exit Sub
            End If

            ' The range is walked as plain integers between the two week numbers, so both week
            ' texts must be numeric; NumCheck converts them.
            Dim startweek As Integer = NumCheck(txtYearWeek.Text)
            Dim endweek As Integer = NumCheck(txtYearWeekEnd.Text)

            ' An inverted range downloads nothing but still reaches the list reload below.
            If startweek <= endweek Then
                For i As Integer = startweek To endweek

                    ' Each integer's last two digits must be 53 or less, which skips numbers that
                    ' cannot be week numbers when the range crosses a year. Example: from 1451 to
                    ' 1502, the sync runs for 1451 to 1453, skips 1454 to 1499, and resumes at
                    ' 1500.
                    If CInt(i.ToString.Substring(i.ToString.Length - 2, 2)) <= 53 Then
                        ' The flag is reset before each week, so a shortfall in the previous week
                        ' does not trigger a retry for this one. The week ending passed is six
                        ' days after the date GetMondayDateFromYW returns for that week.
                        AutoUpdateSuccess = True
                        SynchronizeAttendancesWithFaHSCIA(DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(ZeroFill(i, 4)))), False)
                        ' A week whose download returned fewer rows than were stored locally gets
                        ' exactly one more attempt. The result of the second attempt is not
                        ' examined here.
                        If Not AutoUpdateSuccess Then
                            SynchronizeAttendancesWithFaHSCIA(DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(ZeroFill(i, 4)))), False)
                        End If
                    End If
                Next

            Else
                ' A start week greater than the end week stops the download with this message. The
                ' list is still reloaded and the timing shown below.
                MsgBox("Start Date must be less than End Date")

            End If
        Else

            ' Single-week mode passes the week-ending text box directly. The week number was
            ' validated above, and its TextChanged handler has kept this date in step with it.
            Me.SynchronizeAttendancesWithFaHSCIA(txtWeekEndingDate.Text, False)

        End If

        ' The list is reloaded after every run, including an inverted range, so it reflects the
        ' local table as now stored.
        FillListView()
        ' Only the Minutes and Seconds components are shown, so a run of 1 hour, 2 minutes and 5
        ' seconds reads as 2 Minutes 5 Seconds.
        Dim ElapsedTime As TimeSpan = Date.Now - StartTime

        lblProgressMessage.Visible = True
        lblProgressMessage.Text = "Time  " & ElapsedTime.Minutes.ToString & " Minutes " & ElapsedTime.Seconds.ToString & " Seconds"
        System.Windows.Forms.Application.DoEvents()
        ' Closing here raises Closing, which clears RunUpdate. The VisibleChanged handler that
        ' called this method therefore does not go on to the Update CCB task.
        If RunUpdate Then
            Me.Close()
        End If


    End Sub

    ''' <summary>
    ''' Refreshes one attendance. It deletes the local CCMSAttendance row and CCMSSessions rows,
    ''' then queries the service by attendance ID for each configured approval ID except
    ''' ServiceCCBApprovalIDNAN. It re-inserts the returned attendance, links it into CCBSummary and
    ''' adds its sessions. butCancel_Click calls it after each cancel. It returns before touching
    ''' the database when txtYearWeek does not hold a valid week, even though the lookup itself is
    ''' by attendance ID.
    ''' </summary>
    Public Sub SynchronizeAttendancesWithFaHSCIASingle(ByVal AttendanceID As String)
        Dim SubItem As Integer
        Dim policy1 As New Microsoft.Web.Services3.Design.Policy
        Dim assertion1 As New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion
        Dim serviceCalled As CCMSAttendanceInterface.FaCSIAAttendanceInterface
        Dim input1 As CCMSAttendanceInterface.QueryAttendances_Input
        Dim output1 As CCMSAttendanceInterface.QueryAttendances_Output
        Dim credentials As Microsoft.Web.Services3.Security.Tokens.UsernameToken
        Dim cmd As OleDb.OleDbCommand
        '
        Dim LastPage As Boolean
        Dim lPageNo As Integer
        Dim SubItemsCount As Integer = 0
        Dim sqlStr As String = ""
        Dim ChildID As Long
        Dim str1 As String = ""
        Dim sAttendanceID As String
        '
        ' SET Variables for Service Provider CALL
        '
        policy1.Assertions.Add(assertion1)
        '
        serviceCalled = New CCMSAttendanceInterface.FaCSIAAttendanceInterface
        '
        ' Setup Parameters for the service call
        '
        input1 = New CCMSAttendanceInterface.QueryAttendances_Input
        ' output1 is replaced by each service call. The credential token built next comes from the
        ' centre's CCMS login ID and password and is attached to the proxy before each approval
        ' ID's query.
        output1 = New CCMSAttendanceInterface.QueryAttendances_Output
        '
        credentials = New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)
        '
        If Not clsYearWeekDates.ValidateYearWeek(Me.txtYearWeek.Text) Then
            MsgBox("Year Week Number Not Valid", MsgBoxStyle.Information, "Entry Error")
            Exit Sub
        End If

        DateCheck(Me.txtWeekEndingDate.Text)
        Me.lblProgressMessage.Visible = True
        System.Windows.Forms.Application.DoEvents()
        Dim StartTime As Date = Date.Now
        ' Both deletes share the one parameter added below. OleDb fills ? markers by position, and
        ' the parameter collection survives a change of CommandText, so the attendance ID fills
        ' the marker in each statement in turn. A Nothing ID is sent as an empty string.
        str1 = "Delete From CCMSAttendance Where FaCSIAAttendanceID = ?"
        sqlStr = "Delete From CCMSSessions Where AttendanceID = ?"
        ' This delete command has its own connection, which is disposed as soon as both statements
        ' have run, separately from the adapter connections used below.
        cmd = New OleDb.OleDbCommand(str1, New OleDb.OleDbConnection(gblConnectionString))
        With cmd
            .Connection.Open()
            .CommandType = CommandType.Text
            .CommandText = str1
            .Parameters.AddWithValue("@AttendanceID", If(AttendanceID, ""))
            .ExecuteNonQuery()
            .CommandText = sqlStr
            .ExecuteNonQuery()
            .Connection.Dispose()
            .Dispose()
        End With

        ' All CCMSEnrolments rows are loaded once into memory, so each returned attendance can be
        ' checked against a local enrolment without a query per row. The adapter opens and closes
        ' cnEnrolments itself around FillSchema and Fill.
        Dim cnEnrolments As New System.Data.OleDb.OleDbConnection(gblConnectionString)
        Dim dsEnrolments As New DataSet
        Dim dtEnrolments As New DataTable
        Dim daEnrolments As New System.Data.OleDb.OleDbDataAdapter("Select * From CCMSEnrolments ", cnEnrolments)
        daEnrolments.FillSchema(dsEnrolments, SchemaType.Source)
        daEnrolments.Fill(dsEnrolments)
        dtEnrolments = dsEnrolments.Tables(0)

        '
        For SubItem = 1 To 6

            ' Each pass picks one of the centre's six configured approval IDs.
            ' SelectedCCBApprovalID is a form field, so it keeps the last value after the loop
            ' ends.
            Select Case SubItem
                Case 1
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC
                Case 2
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
                Case 3
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDBSC
                Case 4
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDASC
                Case 5
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDVAC
                Case 6
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC

            End Select
            '
            If SelectedCCBApprovalID > "" Then
                '
                ' Make the service call
                '
                serviceCalled.Url = gblFaCSIA_URL
                ' Each configured approval ID gets the same URL, token and policy. Empty IDs were
                ' skipped by the comparison above, since > "" is true for any non-empty string.
                serviceCalled.SetClientCredential(Of Microsoft.Web.Services3.Security.Tokens.UsernameToken)(credentials)
                serviceCalled.SetPolicy(policy1)
                ' A new GUID gives each approval ID's query its own transaction ID, and that ID is
                ' reused for every page of the query.
                input1.TransactionId = System.Guid.NewGuid.ToString
                input1.SourceSystemCode = gblSourceSystemCode
                input1.CCBApprovalId = SelectedCCBApprovalID
                ' The query is narrowed to the one attendance ID; no week ending is set on this
                ' input.
                input1.FaCSIAAttendanceId = AttendanceID
                ' Paging restarts for each approval ID. lPageNo is incremented before each call,
                ' so the first request is page 1.
                lPageNo = 0
                LastPage = False

                ' Each approval ID gets its own connection, adapter and DataSet, and the Using
                ' blocks release all three when its paging ends.
                Using cn As New OleDb.OleDbConnection(gblConnectionString)

                    Using da As New OleDb.OleDbDataAdapter("Select * from CCMSAttendance ", cn)

                        ' The command builder supplies the INSERT and UPDATE commands that
                        ' da.Update runs for added and edited rows.
                        Dim cb As New OleDb.OleDbCommandBuilder(da)

                        Using dsAttendances As New DataSet("tblAttendances")

                            Try
                                cn.Open()
                                ' The whole CCMSAttendance table is loaded with its schema, so
                                ' rows can be found by attendance ID in memory. dtAttendanceQuery
                                ' is not declared in this class; both sync methods point it at the
                                ' table they are working on.
                                da.FillSchema(dsAttendances, SchemaType.Source, "tblAttendances")
                                da.Fill(dsAttendances, "tblAttendances")
                                dtAttendanceQuery = dsAttendances.Tables("tblAttendances")
                                Me.lblRecordCounter.Visible = True

                                ' Pages are requested until the service marks the last page,
                                ' returns a message other than OK, or throws. Any of these ends
                                ' paging for this approval ID.
                                Do Until LastPage = True
                                    Try
                                        lPageNo = lPageNo + 1
                                        ' Page numbers count up from 1.
                                        input1.PageNumber = lPageNo
                                        '
                                        ' MAKE WEB SERVICE CALL
                                        '
                                        output1 = serviceCalled.QueryAttendances(input1)

                                        ' Evaluate output
                                        '
                                        If output1.ReturnMessage = "OK" Then
                                            ' LastPage becomes True only when the service sends
                                            ' exactly the lower-case text true.
                                            LastPage = (output1.LastPage = "true")

                                            ' If the attendance list is Nothing, an exception is
                                            ' raised here. The Catch below reports it as the
                                            ' service being unavailable and ends paging.
                                            For t = 0 To output1.ListOfAttendances.Length - 1
                                                sAttendanceID = output1.ListOfAttendances(t).FaCSIAAttendanceId.ToString

                                                ' The returned attendance is looked up in the loaded
                                                ' table by ID. The ID is placed in quotes inside the
                                                ' filter expression, so it is compared as text.
                                                Dim drAttendanceQuery() As DataRow

                                                ' Assign Values for attendances that display on form

                                                drAttendanceQuery = dtAttendanceQuery.Select("FaCSIAAttendanceID = '" & sAttendanceID & "'")


                                                ' Attendances whose enrolment ID is not in
                                                ' CCMSEnrolments are skipped entirely. No attendance
                                                ' row, CCBSummary link or session is written for
                                                ' them, and the record counter does not count them.
                                                If dtEnrolments.Select("FaCSIAEnrolmentID = '" & _
                                                dbNullCheck(output1.ListOfAttendances(t).FaCSIAEnrolmentId & "'")).Length > 0 Then

                                                    Try
                                                        ' The counter counts only the attendances stored
                                                        ' here, and DoEvents lets the label repaint with
                                                        ' each new value.
                                                        SubItemsCount = SubItemsCount + 1
                                                        Me.lblRecordCounter.Text = "Records  " & SubItemsCount
                                                        System.Windows.Forms.Application.DoEvents()
                                                        ' The attendance was deleted at the top of this
                                                        ' method, so a returned row with that ID is not
                                                        ' found and takes the insert branch. The edit branch
                                                        ' applies only to rows that are still in the table.
                                                        If drAttendanceQuery.Length = 0 Then

                                                            Dim drAttendanceQueryNew As DataRow
                                                            drAttendanceQueryNew = dtAttendanceQuery.NewRow
                                                            ' Each service value passes through whichever of
                                                            ' dbNullCheck, DecCheck, NumCheck or DateCheck is
                                                            ' matched to its column. A few values, such as the
                                                            ' provider references and ClaimedMultipleChildCount,
                                                            ' are stored as returned.
                                                            drAttendanceQueryNew("CCBApprovalId") = dbNullCheck(output1.ListOfAttendances(t).CCBApprovalId)
                                                            drAttendanceQueryNew("FaCSIAEnrolmentID") = dbNullCheck(output1.ListOfAttendances(t).FaCSIAEnrolmentId)
                                                            drAttendanceQueryNew("FaCSIAAttendanceID") = dbNullCheck(output1.ListOfAttendances(t).FaCSIAAttendanceId)
                                                            drAttendanceQueryNew("ServiceProviderAttendanceReference") = output1.ListOfAttendances(t).ServiceProviderAttendanceReference
                                                            drAttendanceQueryNew("ServiceProviderAttendanceBatchNumber") = output1.ListOfAttendances(t).ServiceProviderAttendanceBatchNumber
                                                            drAttendanceQueryNew("WeekEnding") = DateCheck(output1.ListOfAttendances(t).WeekEnding)
                                                            drAttendanceQueryNew("FeeForChargedStandardHours") = DecCheck(output1.ListOfAttendances(t).FeeForChargedStandardHours)
                                                            drAttendanceQueryNew("FeeForChargedNonStandardHours") = DecCheck(output1.ListOfAttendances(t).FeeForChargedNonStandardHours)
                                                            drAttendanceQueryNew("FeeForChargedAllStandardHours") = DecCheck(output1.ListOfAttendances(t).FeeForAllChargedHours)
                                                            drAttendanceQueryNew("TotalFee") = DecCheck(output1.ListOfAttendances(t).TotalFee)
                                                            drAttendanceQueryNew("ChargedStandardHours") = dbNullCheck(output1.ListOfAttendances(t).ChargedStandardHours)
                                                            drAttendanceQueryNew("ChargedNonStandardHours") = dbNullCheck(output1.ListOfAttendances(t).ChargedNonStandardHours)
                                                            drAttendanceQueryNew("IncreaseEntitlementReason") = dbNullCheck(output1.ListOfAttendances(t).IncreaseEntitlementReason)
                                                            drAttendanceQueryNew("IncreaseHoursReason") = dbNullCheck(output1.ListOfAttendances(t).IncreaseHoursReason)
                                                            drAttendanceQueryNew("NumberofAbsences") = NumCheck(output1.ListOfAttendances(t).NumberofAbsences)
                                                            drAttendanceQueryNew("ClaimedPeriodsOf24HourCare") = NumCheck(output1.ListOfAttendances(t).ClaimedPeriodsOf24HourCare)
                                                            drAttendanceQueryNew("ChargedJFAStandardHours") = dbNullCheck(output1.ListOfAttendances(t).ChargedJFAStandardHours)
                                                            drAttendanceQueryNew("ChargedJFANonStandardHours") = dbNullCheck(output1.ListOfAttendances(t).ChargedJFANonStandardHours)
                                                            drAttendanceQueryNew("FeeForChargedJFAStandardHours") = DecCheck(output1.ListOfAttendances(t).FeeForChargedJFAStandardHours)
                                                            drAttendanceQueryNew("FeeForChargedJFANonStandardHours") = DecCheck(output1.ListOfAttendances(t).FeeForChargedJFANonStandardHours)
                                                            drAttendanceQueryNew("FeeForAllChargedJFAHours") = DecCheck(output1.ListOfAttendances(t).FeeForAllChargedJFAHours)
                                                            drAttendanceQueryNew("CCBSchoolChild") = dbNullCheck(output1.ListOfAttendances(t).CCBSchoolChild)
                                                            drAttendanceQueryNew("ClaimedMultipleChildCount") = output1.ListOfAttendances(t).ClaimedMultipleChildCount
                                                            drAttendanceQueryNew("NominatedHours") = dbNullCheck(output1.ListOfAttendances(t).NominatedHours)
                                                            drAttendanceQueryNew("AttendanceStatus") = dbNullCheck(output1.ListOfAttendances(t).AttendanceStatus)
                                                            drAttendanceQueryNew("CCBPaymentStatus") = dbNullCheck(output1.ListOfAttendances(t).CCBPaymentStatus)
                                                            drAttendanceQueryNew("JFAPaymentStatus") = dbNullCheck(output1.ListOfAttendances(t).JFAPaymentStatus)
                                                            drAttendanceQueryNew("CentrelinkInterfaceStatus") = dbNullCheck(output1.ListOfAttendances(t).CentrelinkInterfaceStatus)
                                                            drAttendanceQueryNew("CCBTotalFeeReduction") = DecCheck(output1.ListOfAttendances(t).CCBTotalFeeReduction)
                                                            drAttendanceQueryNew("CCBAdjustments") = DecCheck(output1.ListOfAttendances(t).CCBAdjustments)
                                                            drAttendanceQueryNew("CCBPayToService") = DecCheck(output1.ListOfAttendances(t).CCBPayToService)
                                                            drAttendanceQueryNew("JFATotalEntitlement") = DecCheck(output1.ListOfAttendances(t).JFATotalEntitlement)
                                                            drAttendanceQueryNew("JFAAdjustments") = DecCheck(output1.ListOfAttendances(t).JFAAdjustments)
                                                            drAttendanceQueryNew("JFAPayToService") = DecCheck(output1.ListOfAttendances(t).JFAPayToService)
                                                            drAttendanceQueryNew("CCBTotalHours") = dbNullCheck(output1.ListOfAttendances(t).CCBTotalHours)
                                                            drAttendanceQueryNew("JFATotalHours") = dbNullCheck(output1.ListOfAttendances(t).JFATotalHours)
                                                            drAttendanceQueryNew("CCBType") = dbNullCheck(output1.ListOfAttendances(t).CCBType)
                                                            drAttendanceQueryNew("CCBMethod") = dbNullCheck(output1.ListOfAttendances(t).CCBMethod)
                                                            drAttendanceQueryNew("CCBPercentage") = DecCheck(output1.ListOfAttendances(t).CCBPercentage)
                                                            drAttendanceQueryNew("CCBStandardHoursFeeReduction") = DecCheck(output1.ListOfAttendances(t).CCBStandardHoursFeeReduction)
                                                            drAttendanceQueryNew("CCBNonStandardHoursFeeReduction") = DecCheck(output1.ListOfAttendances(t).CCBNonStandardHoursFeeReduction)
                                                            drAttendanceQueryNew("CCBStandardHours") = DecCheck(output1.ListOfAttendances(t).CCBStandardHours)
                                                            drAttendanceQueryNew("CCBNonStandardHours") = dbNullCheck(output1.ListOfAttendances(t).CCBNonStandardHours)
                                                            drAttendanceQueryNew("CCBCalculationDetails") = dbNullCheck(output1.ListOfAttendances(t).CCBCalculationDetails)
                                                            drAttendanceQueryNew("CCBIneligible") = dbNullCheck(output1.ListOfAttendances(t).CCBIneligible)
                                                            drAttendanceQueryNew("CCBIneligibleReason") = dbNullCheck(output1.ListOfAttendances(t).CCBIneligibleReason)
                                                            drAttendanceQueryNew("CCBLDCPartTimeRate") = DecCheck(output1.ListOfAttendances(t).CCBLDCPartTimeRate)
                                                            drAttendanceQueryNew("CCBNumberofAbsencesPaid") = NumCheck(output1.ListOfAttendances(t).CCBNumberofAbsencesPaid)
                                                            drAttendanceQueryNew("CCBPeriodof24HourCarePaid") = NumCheck(output1.ListOfAttendances(t).CCBPeriodof24HourCarePaid)
                                                            drAttendanceQueryNew("CCBMultipleChildCount") = NumCheck(output1.ListOfAttendances(t).CCBMultipleChildCount)
                                                            drAttendanceQueryNew("JFAStandardHoursEntitlement") = DecCheck(output1.ListOfAttendances(t).JFAStandardHoursEntitlement)
                                                            drAttendanceQueryNew("JFANonStandardHoursEntitlement") = DecCheck(output1.ListOfAttendances(t).JFANonStandardHoursEntitlement)
                                                            drAttendanceQueryNew("JFAStandardHours") = dbNullCheck(output1.ListOfAttendances(t).JFAStandardHours)
                                                            drAttendanceQueryNew("JFANonStandardHours") = dbNullCheck(output1.ListOfAttendances(t).JFANonStandardHours)
                                                            drAttendanceQueryNew("JFACalculationDetails") = dbNullCheck(output1.ListOfAttendances(t).JFACalculationDetails)
                                                            drAttendanceQueryNew("JFAIneligible") = dbNullCheck(output1.ListOfAttendances(t).JFAIneligible)
                                                            drAttendanceQueryNew("JFAIneligibleReason") = dbNullCheck(output1.ListOfAttendances(t).JFAIneligibleReason)
                                                            drAttendanceQueryNew("YTDAbsences") = NumCheck(output1.ListOfAttendances(t).YTDAbsences)
                                                            drAttendanceQueryNew("CentrelinkProcessedDate") = DateCheck(output1.ListOfAttendances(t).CentrelinkProcessedDate)
                                                            drAttendanceQueryNew("CCBRecovery") = dbNullCheck(output1.ListOfAttendances(t).CCBRecovery)
                                                            drAttendanceQueryNew("TotalJFAFee") = dbNullCheck(output1.ListOfAttendances(t).TotalJFAFee)
                                                            ' The new row is saved at once. The ChildID lookup
                                                            ' further down joins CCMSAttendance in the database,
                                                            ' so the row must be there first.
                                                            dtAttendanceQuery.Rows.Add(drAttendanceQueryNew)

                                                            da.Update(dsAttendances, "tblAttendances")
                                                            ' Accepting the saved row marks it unchanged, so the
                                                            ' end-of-page GetChanges does not write it a second
                                                            ' time.
                                                            dsAttendances.Tables("tblAttendances").AcceptChanges()
                                                        Else
                                                            ' Only the four status columns change on an existing
                                                            ' row. The change stays pending in the DataSet until
                                                            ' the GetChanges update at the end of the page.
                                                            Dim drAttendanceQueryEdit As DataRow = drAttendanceQuery(0)
                                                            drAttendanceQueryEdit("AttendanceStatus") = dbNullCheck(output1.ListOfAttendances(t).AttendanceStatus)
                                                            drAttendanceQueryEdit("CCBPaymentStatus") = dbNullCheck(output1.ListOfAttendances(t).CCBPaymentStatus)
                                                            drAttendanceQueryEdit("CentrelinkInterfaceStatus") = dbNullCheck(output1.ListOfAttendances(t).CentrelinkInterfaceStatus)
                                                            drAttendanceQueryEdit("CentrelinkProcessedDate") = dbNullCheck(output1.ListOfAttendances(t).CentrelinkProcessedDate)
                                                        End If
                                                        Dim sql As String
                                                        Dim sql1 As String = ""
                                                        ' The approval ID, status, year week and attendance
                                                        ' ID used below come from the returned attendance,
                                                        ' not from the loop's SelectedCCBApprovalID.
                                                        Dim SBAApprovalId As String = dbNullCheck(output1.ListOfAttendances(t).CCBApprovalId)
                                                        Dim sAttendanceStatus As String = dbNullCheck(output1.ListOfAttendances(t).AttendanceStatus)

                                                        ' The year week is derived from the attendance's own
                                                        ' week ending, so the CCBSummary row is matched by
                                                        ' that week and the child.
                                                        Dim YearWeek1 As String = clsYearWeekDates.GetYWFromDate(DateCheck(output1.ListOfAttendances(t).WeekEnding))
                                                        Dim AttendanceID1 As String = dbNullCheck(output1.ListOfAttendances(t).FaCSIAAttendanceId)

                                                        Dim cmdText As String = ""

                                                        ' cmdText holds the attendance ID only for
                                                        ' Processed, Processing or Submitted attendances.
                                                        ' For any other status it stays empty, so the
                                                        ' CCBSummary updates below write an empty attendance
                                                        ' ID for this child and week.
                                                        If sAttendanceStatus = "Processed" Or sAttendanceStatus = "Processing" Or sAttendanceStatus = "Submitted" Then
                                                            cmdText = AttendanceID1

                                                        End If
                                                        Dim ChildID1 As String
                                                        ' Finds the child for this attendance through its
                                                        ' enrolment. Because of the INNER JOIN with
                                                        ' Children, an enrolment without a matching child
                                                        ' row gives no result.
                                                        ChildID1 = "SELECT CCMSEnrolments.ChildID" & _
                                                        " FROM (CCMSAttendance INNER JOIN CCMSEnrolments ON" & _
                                                        " CCMSAttendance.FaCSIAEnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID)" & _
                                                        " INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID " & _
                                                        " Where CCMSAttendance.FaCSIAAttendanceID = ? "

                                                        ' The lookup runs on the adapter's connection, which
                                                        ' is already open.
                                                        cmd = New OleDb.OleDbCommand(ChildID1, cn)
                                                        With cmd
                                                            .CommandType = CommandType.Text
                                                            .CommandText = ChildID1
                                                            .Parameters.AddWithValue("@AttendanceID", AttendanceID1)
                                                            ' A Nothing result converts to 0, so the updates
                                                            ' below then target ChildID 0.
                                                            ChildID = .ExecuteScalar
                                                            .Dispose()
                                                        End With

                                                        System.Windows.Forms.Application.DoEvents()

                                                        ' Chooses the CCBSummary columns for the
                                                        ' attendance's approval ID. sql1 sets one column and
                                                        ' clears CCMSPaymentReceived; sql sets a second
                                                        ' column. LDC and FDC use AttendanceID for both. BSC
                                                        ' uses AttendanceIDBefore, then AttendanceIDBSC. ASC
                                                        ' uses AttendanceIDAfter, then AttendanceIDASC. VAC
                                                        ' uses AttendanceIDVAC for both. Any other approval
                                                        ' ID, OCC included, blanks SBAApprovalId, so no
                                                        ' update runs.
                                                        Select Case SBAApprovalId
                                                            Case clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDFDC
                                                                sql1 = "Update CCBSummary Set AttendanceID = ?, CCMSPaymentReceived = False" & _
                                                                        " Where YearWeek  = ? and ChildID = " & ChildID
                                                                sql = "Update CCBSummary Set AttendanceID = ? Where YearWeek  = ? and ChildID = " & ChildID
                                                            Case clsCentreDetails.ServiceCCBApprovalIDBSC
                                                                sql1 = "Update CCBSummary Set AttendanceIDBefore = ?, CCMSPaymentReceived = False " & _
                                                                 " Where YearWeek  = ? and ChildID = " & ChildID
                                                                sql = "Update CCBSummary Set AttendanceIDBSC = ? Where YearWeek  = ? and ChildID = " & ChildID

                                                            Case clsCentreDetails.ServiceCCBApprovalIDASC
                                                                sql1 = "Update CCBSummary Set AttendanceIDAfter =  ?, CCMSPaymentReceived = False " & _
                                                                " Where YearWeek  = ? and ChildID = " & ChildID
                                                                sql = "Update CCBSummary Set AttendanceIDASC =  ? Where YearWeek  = ? and ChildID = " & ChildID

                                                            Case clsCentreDetails.ServiceCCBApprovalIDVAC
                                                                sql1 = "Update CCBSummary Set AttendanceIDVAC =    ?, CCMSPaymentReceived = False " & _
                                                                " Where YearWeek  = ? and ChildID = " & ChildID
                                                                sql = "Update CCBSummary Set AttendanceIDVAC =    ? Where YearWeek  = ? and ChildID = " & ChildID

                                                            Case Else
                                                                SBAApprovalId = ""
                                                        End Select
                                                        '
                                                        ' Update CCB attendance ID if ProgramConverted has not been run.
                                                        '
                                                        If SBAApprovalId > "" Then


                                                            ' Each of the two updates runs on its own connection
                                                            ' and ignores any error. A failure in the first does
                                                            ' not stop the second or the session merge.
                                                            Try

                                                                Dim cmdSBAUpdate As OleDb.OleDbCommand
                                                                cmdSBAUpdate = New OleDb.OleDbCommand(sql1, New OleDb.OleDbConnection(gblConnectionString))
                                                                With cmdSBAUpdate
                                                                    .Connection.Open()
                                                                    .CommandType = CommandType.Text
                                                                    .CommandText = sql1
                                                                    ' cmdText, which is empty for other statuses, fills
                                                                    ' the ? in the SET clause, and YearWeek1 fills the ?
                                                                    ' in the WHERE clause.
                                                                    .Parameters.AddWithValue("@AttendanceID", cmdText)
                                                                    .Parameters.AddWithValue("@YearWeek", YearWeek1)
                                                                    .ExecuteNonQuery()
                                                                    System.Windows.Forms.Application.DoEvents()
                                                                    .Connection.Dispose()
                                                                    .Dispose()
                                                                End With

                                                            Catch ex As Exception
                                                            End Try


                                                            Try
                                                                ' The command is built with sql1, but its text is
                                                                ' replaced by sql before it runs, so this second
                                                                ' statement is the one without the payment flag.
                                                                Dim cmdSBAUpdate_1 As New OleDb.OleDbCommand(sql1, New OleDb.OleDbConnection(gblConnectionString))
                                                                With cmdSBAUpdate_1
                                                                    .Connection.Open()
                                                                    .CommandType = CommandType.Text
                                                                    .CommandText = sql
                                                                    .Parameters.AddWithValue("@AttendanceID", cmdText)
                                                                    .Parameters.AddWithValue("@YearWeek", YearWeek1)
                                                                    .ExecuteNonQuery()
                                                                    System.Windows.Forms.Application.DoEvents()
                                                                    .Connection.Dispose()
                                                                    .Dispose()
                                                                End With

                                                            Catch ex As Exception
                                                            End Try
                                                        End If
                                                        '
                                                        Using cnSessionUpdate As New OleDb.OleDbConnection(gblConnectionString)
                                                            ' Sessions are merged into the full CCMSSessions
                                                            ' table, loaded with its own connection and command
                                                            ' builder, so a session already stored is not added
                                                            ' again.
                                                            Using daSessionUpdate As New OleDb.OleDbDataAdapter("Select * from CCMSSessions ", cnSessionUpdate)
                                                                Dim cbSessionUpdate As New OleDb.OleDbCommandBuilder(daSessionUpdate)
                                                                Using dsSessionsUpdate As New DataSet
                                                                    Try
                                                                        cnSessionUpdate.Open()
                                                                        daSessionUpdate.FillSchema(dsSessionsUpdate, SchemaType.Source, "tblSessions")
                                                                        daSessionUpdate.Fill(dsSessionsUpdate, "tblSessions")
                                                                        Dim dtSessionsUpdate As New DataTable
                                                                        dtSessionsUpdate = dsSessionsUpdate.Tables("tblSessions")


                                                                        ' For each returned session, a row is added only
                                                                        ' when none exists with the same attendance ID,
                                                                        ' session date and start time. SqlDate and SqlTime
                                                                        ' format the date and time for the filter
                                                                        ' expression.
                                                                        For r = 0 To output1.ListOfAttendances(t).ListOfSessions.Length - 1
                                                                            Dim newSessionDate As Date = output1.ListOfAttendances(t).ListOfSessions(r).SessionDate
                                                                            ' The start time is converted from its text form to
                                                                            ' a Date so it can be compared with the stored start
                                                                            ' time.
                                                                            Dim newSessionStartTime = CDate(output1.ListOfAttendances(t).ListOfSessions(r).SessionStartTime.ToString)

                                                                            ' The match is made against the in-memory table,
                                                                            ' which includes rows added earlier in this loop.
                                                                            If dtSessionsUpdate.Select("AttendanceID = '" & sAttendanceID & "' and " & _
                                                                            "SessionDate = " & SqlDate(newSessionDate) & " and SessionStartTime = " & SqlTime(newSessionStartTime)).Length = 0 Then

                                                                                Dim drNewRow As DataRow = dtSessionsUpdate.NewRow

                                                                                drNewRow("AttendanceID") = sAttendanceID
                                                                                drNewRow("ServiceProviderSessionReference") = output1.ListOfAttendances(t).ListOfSessions(r).ServiceProviderSessionReference
                                                                                drNewRow("SessionDate") = output1.ListOfAttendances(t).ListOfSessions(r).SessionDate
                                                                                drNewRow("SessionType") = output1.ListOfAttendances(t).ListOfSessions(r).SessionType
                                                                                drNewRow("SessionHours") = output1.ListOfAttendances(t).ListOfSessions(r).SessionHours
                                                                                drNewRow("SessionStartTime") = output1.ListOfAttendances(t).ListOfSessions(r).SessionStartTime.ToString
                                                                                drNewRow("SessionEndTime") = output1.ListOfAttendances(t).ListOfSessions(r).SessionEndTime.ToString
                                                                                drNewRow("AttendedHours") = output1.ListOfAttendances(t).ListOfSessions(r).AttendedHours
                                                                                drNewRow("FeeCharged") = output1.ListOfAttendances(t).ListOfSessions(r).FeeCharged
                                                                                ' The absence reason is cut to its first 30
                                                                                ' characters. Mid with start 1 and length 30 returns
                                                                                ' the whole text when it is shorter.
                                                                                drNewRow("AdditionalAbsenceReason") = Mid(dbNullCheck(output1.ListOfAttendances(t).ListOfSessions(r).AdditionalAbsenceReason), 1, 30)
                                                                                drNewRow("JFASession") = output1.ListOfAttendances(t).ListOfSessions(r).JFASession
                                                                                drNewRow("CarerId") = output1.ListOfAttendances(t).ListOfSessions(r).CarerId
                                                                                drNewRow("TimeIn1") = output1.ListOfAttendances(t).ListOfSessions(r).TimeIn1.ToString
                                                                                drNewRow("TimeOut1") = output1.ListOfAttendances(t).ListOfSessions(r).TimeOut1.ToString
                                                                                drNewRow("TimeIn2") = DateCheck(output1.ListOfAttendances(t).ListOfSessions(r).TimeIn2)
                                                                                drNewRow("TimeOut2") = DateCheck(output1.ListOfAttendances(t).ListOfSessions(r).TimeOut2)
                                                                                drNewRow("TimeIn3") = DateCheck(output1.ListOfAttendances(t).ListOfSessions(r).TimeIn3)
                                                                                drNewRow("TimeOut3") = DateCheck(output1.ListOfAttendances(t).ListOfSessions(r).TimeOut3)
                                                                                drNewRow("TimeIn4") = DateCheck(output1.ListOfAttendances(t).ListOfSessions(r).TimeIn4)
                                                                                drNewRow("TimeOut4") = DateCheck(output1.ListOfAttendances(t).ListOfSessions(r).TimeOut4)
                                                                                drNewRow("MoreThanFour") = output1.ListOfAttendances(t).ListOfSessions(r).MoreThanFour
                                                                                drNewRow("Start24HrCarePeriod") = output1.ListOfAttendances(t).ListOfSessions(r).Start24HrCarePeriod
                                                                                drNewRow("PreSchoolIndicator") = output1.ListOfAttendances(t).ListOfSessions(r).PreschoolIndicator
                                                                                drNewRow("PreSchoolHours") = output1.ListOfAttendances(t).ListOfSessions(r).PreschoolHours


                                                                                Try
                                                                                    ' Each new session is saved at once, so a later
                                                                                    ' failure leaves the earlier sessions stored.
                                                                                    dtSessionsUpdate.Rows.Add(drNewRow)
                                                                                    daSessionUpdate.Update(dsSessionsUpdate, "tblSessions")
                                                                                    dsSessionsUpdate.Tables("tblSessions").AcceptChanges()
                                                                                Catch ex As Exception
                                                                                    ' On failure, the pending rows are rejected, so the
                                                                                    ' following Update has nothing to write. The error
                                                                                    ' is then shown, and the loop continues with the
                                                                                    ' next session.
                                                                                    dtSessionsUpdate.RejectChanges()
                                                                                    daSessionUpdate.Update(dsSessionsUpdate, "tblSessions")
                                                                                    dsSessionsUpdate.Tables("tblSessions").AcceptChanges()

                                                                                    MsgBox(ex.Message, , "Error 2 Updating Sessions")

                                                                                End Try
                                                                            End If
                                                                        Next

                                                                        ' The table is disposed once all of this
                                                                        ' attendance's sessions have been handled.
                                                                        dtSessionsUpdate.Dispose()
                                                                        System.Windows.Forms.Application.DoEvents()
                                                                    Catch ex As Exception
                                                                        ' An error opening or reading the sessions table is
                                                                        ' shown, and session merging is skipped for this
                                                                        ' attendance only.
                                                                        MsgBox(ex.Message, , "Error Updating Sessions")
                                                                    End Try

                                                                End Using
                                                            End Using
                                                        End Using

                                                    Catch ex As Exception
                                                        ' A failure for one attendance is reported, and the
                                                        ' loop moves on to the next returned attendance.
                                                        MsgBox(ex.Message, , "Error Updating Attendances")
                                                    End Try

                                                End If
                                            Next
                                        Else
                                            ' A return message other than OK ends paging for this
                                            ' approval ID without showing a message.
                                            LastPage = True
                                        End If
                                    Catch ex As Exception
                                        ' A service error, or any other error outside the
                                        ' per-attendance handler, is reported as the service being
                                        ' unavailable and ends paging for this approval ID.
                                        MsgBox(ex.Message, , "CCMS System Not Available")
                                        LastPage = True
                                    End Try
                                    Try
                                        ' Writes any edits still pending from this page, such as
                                        ' status changes on rows that were already in the table.
                                        ' Errors at this step are ignored.
                                        Dim dsChanges As DataSet = dsAttendances.GetChanges()
                                        If Not dsChanges Is Nothing Then
                                            da.Update(dsChanges, "tblAttendances")
                                            dsChanges.Dispose()
                                        End If

                                        ' Accepting after the update means the next page's
                                        ' GetChanges holds only that page's new edits.
                                        dsAttendances.Tables("tblAttendances").AcceptChanges()
                                    Catch ex As Exception

                                    End Try

                                Loop

                            Catch ex As Exception
                                ' A failure to open the connection or load the table for one
                                ' approval ID is reported, and the next approval ID is tried.
                                MsgBox(ex.Message, , "Unable to Open Connection or Open DataSet")
                            End Try

                        End Using

                    End Using

                End Using

            End If

        Next

        ' The elapsed time covers the deletes, every approval ID and the session merges. Only
        ' minutes and seconds are shown.
        System.Windows.Forms.Application.DoEvents()
        Dim ElapsedTime As TimeSpan = Date.Now - StartTime

        Me.lblProgressMessage.Visible = True
        Me.lblProgressMessage.Text = "Time  " & ElapsedTime.Minutes.ToString & " Minutes " & ElapsedTime.Seconds.ToString & " Seconds"

        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Downloads every attendance for one week ending, for each of the centre's seven approval IDs
    ''' including ServiceCCBApprovalIDNAN. It merges them into CCMSAttendance, CCBSummary,
    ''' Transactions and CCMSSessions. Beforehand it counts the local rows for that week; if fewer
    ''' come back, it clears AutoUpdateSuccess so the range loop can retry. updateCCBPercentage adds
    ''' percentage and part-time loading to the CCBSummary updates, and every call in this form
    ''' passes False.
    ''' </summary>
    Private Sub SynchronizeAttendancesWithFaHSCIA(ByVal weekEnding As String, ByVal updateCCBPercentage As Boolean)
        Dim SubItem As Integer
        Dim policy1 As New Microsoft.Web.Services3.Design.Policy
        Dim assertion1 As New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion
        Dim serviceCalled As CCMSAttendanceInterface.FaCSIAAttendanceInterface
        Dim input1 As CCMSAttendanceInterface.QueryAttendances_Input
        Dim output1 As CCMSAttendanceInterface.QueryAttendances_Output
        Dim credentials As Microsoft.Web.Services3.Security.Tokens.UsernameToken
        Dim cmd As OleDb.OleDbCommand
        '
        Dim sCCBPercentage As String = ""
        Dim LastPage As Boolean
        Dim lPageNo As Integer
        Dim SubItemsCount As Integer = 0
        Dim ChildID As Long
        Dim sAttendanceID As String
        Dim DuplicatedRecordDeleted As Integer = 0
        ' Counts every attendance the service returns across all approval IDs and pages, including
        ' those later skipped for an unknown enrolment. It is compared with AttCount at the end.
        Dim RecordsDownloaded As Integer = 0
        '
        ' SET Variables for Service Provider CALL
        '
        policy1.Assertions.Add(assertion1)
        '
        serviceCalled = New CCMSAttendanceInterface.FaCSIAAttendanceInterface
        '
        ' Setup Parameters for the service call
        '
        input1 = New CCMSAttendanceInterface.QueryAttendances_Input
        ' output1 is replaced by each service call. The credential token built next uses the
        ' centre's CCMS login ID and password and is shared by all seven queries.
        output1 = New CCMSAttendanceInterface.QueryAttendances_Output
        '
        credentials = New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)

        Dim WeekEndingDate As Date
        WeekEndingDate = DateCheck(weekEnding)
        ' Comparing with Nothing compares with the default Date value. A DateCheck result equal to
        ' that value stops the method before any database or service work is done.
        If WeekEndingDate = Nothing Then
            MsgBox("Year Week Number Not Valid", MsgBoxStyle.Information, "Entry Error")
            Exit Sub
        End If
        Me.lblProgressMessage.Visible = True
        System.Windows.Forms.Application.DoEvents()

        ' Get number of records in CCMS Database by Week Ending Date
        Dim AttCount As Integer = Vars.gblDBConnector.GetSQLValue("select count(*) from CCMSAttendance where DateValue(Weekending) = " & SqlDate(WeekEndingDate))


        ' AttCount, read just above, is the number of local attendance rows for this week before
        ' anything is downloaded. The enrolments are loaded once for the whole method, so each
        ' returned attendance can be matched to a local enrolment in memory.
        Dim cnEnrolments As New System.Data.OleDb.OleDbConnection(gblConnectionString)
        Dim dsEnrolments As New DataSet
        Dim dtEnrolments As New DataTable
        Dim daEnrolments As New System.Data.OleDb.OleDbDataAdapter("Select * From CCMSEnrolments ", cnEnrolments)
        daEnrolments.FillSchema(dsEnrolments, SchemaType.Source)
        daEnrolments.Fill(dsEnrolments)
        dtEnrolments = dsEnrolments.Tables(0)

        ' One sessions adapter and command builder serve the whole method. Before each refresh
        ' below, its SELECT is retargeted to a single attendance ID.
        Dim cnSessions As New OleDb.OleDbConnection(gblConnectionString)
        Dim daSessions As New OleDb.OleDbDataAdapter("Select * from CCMSSessions ", cnSessions)
        Dim cbSessions As New OleDb.OleDbCommandBuilder(daSessions)

        Dim dsSessionsSchema As New DataSet
        ' Only the schema is read here; the table is filled per attendance further down.
        daSessions.FillSchema(dsSessionsSchema, SchemaType.Source, "tblSessions")
        '
        For SubItem = 1 To 7
            ' Seven passes, one per configured approval ID, the last being
            ' ServiceCCBApprovalIDNAN. Empty IDs are skipped by the comparison that follows.
            Select Case SubItem
                Case 1
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC
                Case 2
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
                Case 3
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDBSC
                Case 4
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDASC
                Case 5
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDVAC
                Case 6
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC
                Case 7
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDNAN
            End Select
            '
            If SelectedCCBApprovalID > "" Then
                '
                ' Make the service call
                '
                serviceCalled.Url = gblFaCSIA_URL
                serviceCalled.SetClientCredential(Of Microsoft.Web.Services3.Security.Tokens.UsernameToken)(credentials)
                serviceCalled.SetPolicy(policy1)
                input1.TransactionId = System.Guid.NewGuid.ToString
                input1.SourceSystemCode = gblSourceSystemCode
                input1.CCBApprovalId = SelectedCCBApprovalID
                ' WeekEndingSpecified must be True for the XML serializer to include the
                ' WeekEnding value in the request; otherwise the element is left out.
                input1.WeekEndingSpecified = True
                input1.WeekEnding = WeekEndingDate
                ' PageNumber is preset to 001 and then overwritten with the running page number
                ' inside the loop. PageSize is 100, and FaCSIAAttendanceId is left empty, unlike
                ' in the single-attendance refresh.
                input1.PageNumber = "001"
                input1.PageSize = "100"
                input1.FaCSIAAttendanceId = ""
                lPageNo = 0
                LastPage = False

                Using cn As New OleDb.OleDbConnection(gblConnectionString)

                    ' Loads only the local rows for this week ending, plus rows whose WeekEnding
                    ' compares equal to the text of Date.MinValue. An attendance already stored
                    ' under a different week ending is therefore not found here and is treated as
                    ' new.
                    Using da As New OleDb.OleDbDataAdapter("Select * from CCMSAttendance Where DateValue(Weekending) = " & SqlDate(WeekEndingDate) & " or DateValue(Weekending) = '" & Date.MinValue & "'", cn)

                        ' The builder generates the INSERT and UPDATE commands that da.Update runs
                        ' for this week's table.
                        Dim cb As New OleDb.OleDbCommandBuilder(da)
                        Using dsAttendances As New DataSet("tblAttendances")

                            Try

                                cn.Open()
                                da.FillSchema(dsAttendances, SchemaType.Source, "tblAttendances")
                                da.Fill(dsAttendances, "tblAttendances")
                                dtAttendanceQuery = dsAttendances.Tables("tblAttendances")
                                Me.lblRecordCounter.Visible = True
                                ' The paging loop ends when the service marks the last page,
                                ' returns a message other than OK, or throws, or when a failed
                                ' save triggers the Exit While below.
                                While Not LastPage = True

                                    Try
                                        lPageNo = lPageNo + 1
                                        input1.PageNumber = lPageNo
                                        output1 = serviceCalled.QueryAttendances(input1)

                                        If output1.ReturnMessage = "OK" Then
                                            ' This parses as LastPage = (output1.LastPage =
                                            ' "true"), so only the exact lower-case text ends
                                            ' paging.
                                            LastPage = output1.LastPage = "true"

                                            For t = 0 To output1.ListOfAttendances.Length - 1
                                                ' Counted before the enrolment check, so the
                                                ' shortfall test at the end compares everything the
                                                ' service returned.
                                                RecordsDownloaded = RecordsDownloaded + 1

                                                ' This ID string keys every lookup, delete and
                                                ' session write for this attendance.
                                                sAttendanceID = output1.ListOfAttendances(t).FaCSIAAttendanceId.ToString

                                                Dim drAttendanceQuery() As DataRow

                                                drAttendanceQuery = dtAttendanceQuery.Select("FaCSIAAttendanceID = '" & sAttendanceID & "'")

                                                ' When no enrolment matches this ID, the attendance
                                                ' row itself is not inserted or edited. The
                                                ' CCBSummary, Transactions and session steps below
                                                ' still run for it.
                                                Dim drEnrolments() As DataRow = dtEnrolments.Select("FaCSIAEnrolmentID = '" & _
                                                     dbNullCheck(output1.ListOfAttendances(t).FaCSIAEnrolmentId & "'"))

                                                ' Assign Values for attendances that display on form
                                                Dim drAttendanceQueryEdit As DataRow = Nothing

                                                ' drAttendanceQueryEdit stays Nothing when the
                                                ' enrolment is unknown. It is read later only when
                                                ' updateCCBPercentage is True.
                                                Try

                                                    SubItemsCount = SubItemsCount + 1


                                                    ' The week ending is shown in the en-AU short date
                                                    ' form whatever the machine's culture.
                                                    Me.lblRecordCounter.Text = "Records  " & SubItemsCount &
                                                        " Week Ending: " & _
                                                        (WeekEndingDate.ToString("d", New System.Globalization.CultureInfo("en-AU")))
                                                    System.Windows.Forms.Application.DoEvents()

                                                    ' These hold the service's CCB percentage and
                                                    ' part-time rate for the CCBSummary text built
                                                    ' later. They stay 0 when the enrolment is unknown.
                                                    Dim ccbpercentage As Decimal = 0.0
                                                    Dim ccbpartrate As Decimal = 0.0

                                                    If drEnrolments.Length > 0 Then
                                                        If drAttendanceQuery.Length = 0 Then

                                                            ' New attendance: every service column is copied,
                                                            ' and the row is saved at once because the ChildID
                                                            ' lookup further down joins CCMSAttendance in the
                                                            ' database. RecoveryPlanDate is set only on the edit
                                                            ' path.
                                                            drAttendanceQueryEdit = dtAttendanceQuery.NewRow()
                                                            drAttendanceQueryEdit("CCBApprovalId") = dbNullCheck(output1.ListOfAttendances(t).CCBApprovalId)
                                                            drAttendanceQueryEdit("FaCSIAEnrolmentID") = dbNullCheck(output1.ListOfAttendances(t).FaCSIAEnrolmentId)
                                                            drAttendanceQueryEdit("FaCSIAAttendanceID") = dbNullCheck(output1.ListOfAttendances(t).FaCSIAAttendanceId)
                                                            drAttendanceQueryEdit("ServiceProviderAttendanceReference") = output1.ListOfAttendances(t).ServiceProviderAttendanceReference
                                                            drAttendanceQueryEdit("ServiceProviderAttendanceBatchNumber") = output1.ListOfAttendances(t).ServiceProviderAttendanceBatchNumber
                                                            drAttendanceQueryEdit("WeekEnding") = DateCheck(output1.ListOfAttendances(t).WeekEnding)
                                                            drAttendanceQueryEdit("FeeForChargedStandardHours") = DecCheck(output1.ListOfAttendances(t).FeeForChargedStandardHours)
                                                            drAttendanceQueryEdit("FeeForChargedNonStandardHours") = DecCheck(output1.ListOfAttendances(t).FeeForChargedNonStandardHours)
                                                            drAttendanceQueryEdit("FeeForChargedAllStandardHours") = DecCheck(output1.ListOfAttendances(t).FeeForAllChargedHours)
                                                            drAttendanceQueryEdit("TotalFee") = DecCheck(output1.ListOfAttendances(t).TotalFee)
                                                            drAttendanceQueryEdit("ChargedStandardHours") = dbNullCheck(output1.ListOfAttendances(t).ChargedStandardHours)
                                                            drAttendanceQueryEdit("ChargedNonStandardHours") = dbNullCheck(output1.ListOfAttendances(t).ChargedNonStandardHours)
                                                            drAttendanceQueryEdit("IncreaseEntitlementReason") = dbNullCheck(output1.ListOfAttendances(t).IncreaseEntitlementReason)
                                                            drAttendanceQueryEdit("IncreaseHoursReason") = dbNullCheck(output1.ListOfAttendances(t).IncreaseHoursReason)
                                                            drAttendanceQueryEdit("NumberofAbsences") = NumCheck(output1.ListOfAttendances(t).NumberofAbsences)
                                                            drAttendanceQueryEdit("ClaimedPeriodsOf24HourCare") = NumCheck(output1.ListOfAttendances(t).ClaimedPeriodsOf24HourCare)
                                                            drAttendanceQueryEdit("ChargedJFAStandardHours") = dbNullCheck(output1.ListOfAttendances(t).ChargedJFAStandardHours)
                                                            drAttendanceQueryEdit("ChargedJFANonStandardHours") = dbNullCheck(output1.ListOfAttendances(t).ChargedJFANonStandardHours)
                                                            drAttendanceQueryEdit("FeeForChargedJFAStandardHours") = DecCheck(output1.ListOfAttendances(t).FeeForChargedJFAStandardHours)
                                                            drAttendanceQueryEdit("FeeForChargedJFANonStandardHours") = DecCheck(output1.ListOfAttendances(t).FeeForChargedJFANonStandardHours)
                                                            drAttendanceQueryEdit("FeeForAllChargedJFAHours") = DecCheck(output1.ListOfAttendances(t).FeeForAllChargedJFAHours)
                                                            drAttendanceQueryEdit("CCBSchoolChild") = dbNullCheck(output1.ListOfAttendances(t).CCBSchoolChild)
                                                            drAttendanceQueryEdit("ClaimedMultipleChildCount") = output1.ListOfAttendances(t).ClaimedMultipleChildCount
                                                            drAttendanceQueryEdit("NominatedHours") = dbNullCheck(output1.ListOfAttendances(t).NominatedHours)
                                                            drAttendanceQueryEdit("AttendanceStatus") = dbNullCheck(output1.ListOfAttendances(t).AttendanceStatus)
                                                            drAttendanceQueryEdit("CCBPaymentStatus") = dbNullCheck(output1.ListOfAttendances(t).CCBPaymentStatus)
                                                            drAttendanceQueryEdit("JFAPaymentStatus") = dbNullCheck(output1.ListOfAttendances(t).JFAPaymentStatus)
                                                            drAttendanceQueryEdit("CentrelinkInterfaceStatus") = dbNullCheck(output1.ListOfAttendances(t).CentrelinkInterfaceStatus)
                                                            drAttendanceQueryEdit("CCBTotalFeeReduction") = DecCheck(output1.ListOfAttendances(t).CCBTotalFeeReduction)
                                                            drAttendanceQueryEdit("CCBAdjustments") = DecCheck(output1.ListOfAttendances(t).CCBAdjustments)
                                                            drAttendanceQueryEdit("CCBPayToService") = DecCheck(output1.ListOfAttendances(t).CCBPayToService)
                                                            drAttendanceQueryEdit("CCRPayToService") = DecCheck(output1.ListOfAttendances(t).CCRPayToService)
                                                            drAttendanceQueryEdit("JFATotalEntitlement") = DecCheck(output1.ListOfAttendances(t).JFATotalEntitlement)
                                                            drAttendanceQueryEdit("JFAAdjustments") = DecCheck(output1.ListOfAttendances(t).JFAAdjustments)
                                                            drAttendanceQueryEdit("JFAPayToService") = DecCheck(output1.ListOfAttendances(t).JFAPayToService)
                                                            drAttendanceQueryEdit("CCBTotalHours") = dbNullCheck(output1.ListOfAttendances(t).CCBTotalHours)
                                                            drAttendanceQueryEdit("JFATotalHours") = dbNullCheck(output1.ListOfAttendances(t).JFATotalHours)
                                                            drAttendanceQueryEdit("CCBType") = dbNullCheck(output1.ListOfAttendances(t).CCBType)
                                                            drAttendanceQueryEdit("CCBMethod") = dbNullCheck(output1.ListOfAttendances(t).CCBMethod)
                                                            drAttendanceQueryEdit("CCBPercentage") = DecCheck(output1.ListOfAttendances(t).CCBPercentage)
                                                            ccbpercentage = DecCheck(output1.ListOfAttendances(t).CCBPercentage)
                                                            drAttendanceQueryEdit("CCBStandardHoursFeeReduction") = DecCheck(output1.ListOfAttendances(t).CCBStandardHoursFeeReduction)
                                                            drAttendanceQueryEdit("CCBNonStandardHoursFeeReduction") = DecCheck(output1.ListOfAttendances(t).CCBNonStandardHoursFeeReduction)
                                                            drAttendanceQueryEdit("CCBStandardHours") = dbNullCheck(output1.ListOfAttendances(t).CCBStandardHours)
                                                            drAttendanceQueryEdit("CCBNonStandardHours") = dbNullCheck(output1.ListOfAttendances(t).CCBNonStandardHours)
                                                            drAttendanceQueryEdit("CCBCalculationDetails") = dbNullCheck(output1.ListOfAttendances(t).CCBCalculationDetails)
                                                            drAttendanceQueryEdit("CCBIneligible") = dbNullCheck(output1.ListOfAttendances(t).CCBIneligible)
                                                            drAttendanceQueryEdit("CCBIneligibleReason") = dbNullCheck(output1.ListOfAttendances(t).CCBIneligibleReason)
                                                            drAttendanceQueryEdit("CCBLDCPartTimeRate") = DecCheck(output1.ListOfAttendances(t).CCBLDCPartTimeRate)
                                                            ccbpartrate = DecCheck(output1.ListOfAttendances(t).CCBLDCPartTimeRate)
                                                            drAttendanceQueryEdit("CCBNumberofAbsencesPaid") = NumCheck(output1.ListOfAttendances(t).CCBNumberofAbsencesPaid)
                                                            drAttendanceQueryEdit("CCBPeriodof24HourCarePaid") = NumCheck(output1.ListOfAttendances(t).CCBPeriodof24HourCarePaid)
                                                            drAttendanceQueryEdit("CCBMultipleChildCount") = NumCheck(output1.ListOfAttendances(t).CCBMultipleChildCount)
                                                            drAttendanceQueryEdit("JFAStandardHoursEntitlement") = DecCheck(output1.ListOfAttendances(t).JFAStandardHoursEntitlement)
                                                            drAttendanceQueryEdit("JFANonStandardHoursEntitlement") = DecCheck(output1.ListOfAttendances(t).JFANonStandardHoursEntitlement)
                                                            drAttendanceQueryEdit("JFAStandardHours") = dbNullCheck(output1.ListOfAttendances(t).JFAStandardHours)
                                                            drAttendanceQueryEdit("JFANonStandardHours") = dbNullCheck(output1.ListOfAttendances(t).JFANonStandardHours)
                                                            drAttendanceQueryEdit("JFACalculationDetails") = dbNullCheck(output1.ListOfAttendances(t).JFACalculationDetails)
                                                            drAttendanceQueryEdit("JFAIneligible") = dbNullCheck(output1.ListOfAttendances(t).JFAIneligible)
                                                            drAttendanceQueryEdit("JFAIneligibleReason") = dbNullCheck(output1.ListOfAttendances(t).JFAIneligibleReason)
                                                            drAttendanceQueryEdit("YTDAbsences") = NumCheck(output1.ListOfAttendances(t).YTDAbsences)
                                                            drAttendanceQueryEdit("CentrelinkProcessedDate") = DateCheck(output1.ListOfAttendances(t).CentrelinkProcessedDate)
                                                            drAttendanceQueryEdit("CCBRecovery") = dbNullCheck(output1.ListOfAttendances(t).CCBRecovery)
                                                            drAttendanceQueryEdit("TotalJFAFee") = DecCheck(output1.ListOfAttendances(t).TotalJFAFee)
                                                            drAttendanceQueryEdit("ServiceExempt") = dbNullCheck(output1.ListOfAttendances(t).ServiceExempt)

                                                            dtAttendanceQuery.Rows.Add(drAttendanceQueryEdit)
                                                            ' Saving straight after adding means a failure here
                                                            ' reaches the per-attendance Catch, which asks
                                                            ' whether to continue.
                                                            da.Update(dsAttendances, "tblAttendances")
                                                            dsAttendances.Tables("tblAttendances").AcceptChanges()
                                                        Else
                                                            ' Existing attendance: every service column,
                                                            ' including RecoveryPlanDate, is copied over the
                                                            ' stored row. Errors while assigning are reported as
                                                            ' Error 42, and the save below still runs.
                                                            Try
                                                                drAttendanceQueryEdit = drAttendanceQuery(0)
                                                                drAttendanceQueryEdit("AttendanceStatus") = dbNullCheck(output1.ListOfAttendances(t).AttendanceStatus)
                                                                drAttendanceQueryEdit("CCBPaymentStatus") = dbNullCheck(output1.ListOfAttendances(t).CCBPaymentStatus)
                                                                drAttendanceQueryEdit("CentrelinkInterfaceStatus") = dbNullCheck(output1.ListOfAttendances(t).CentrelinkInterfaceStatus)
                                                                drAttendanceQueryEdit("CentrelinkProcessedDate") = dbNullCheck(output1.ListOfAttendances(t).CentrelinkProcessedDate)

                                                                ' The percentage and rate are captured before the
                                                                ' remaining assignments, so the CCBSummary text uses
                                                                ' the service values even if a later assignment
                                                                ' fails.
                                                                ccbpercentage = DecCheck(output1.ListOfAttendances(t).CCBPercentage)
                                                                ccbpartrate = DecCheck(output1.ListOfAttendances(t).CCBLDCPartTimeRate)

                                                                drAttendanceQueryEdit("CCBApprovalId") = dbNullCheck(output1.ListOfAttendances(t).CCBApprovalId)
                                                                drAttendanceQueryEdit("FaCSIAEnrolmentID") = dbNullCheck(output1.ListOfAttendances(t).FaCSIAEnrolmentId)
                                                                drAttendanceQueryEdit("FaCSIAAttendanceID") = dbNullCheck(output1.ListOfAttendances(t).FaCSIAAttendanceId)
                                                                drAttendanceQueryEdit("ServiceProviderAttendanceReference") = output1.ListOfAttendances(t).ServiceProviderAttendanceReference
                                                                drAttendanceQueryEdit("ServiceProviderAttendanceBatchNumber") = output1.ListOfAttendances(t).ServiceProviderAttendanceBatchNumber
                                                                drAttendanceQueryEdit("WeekEnding") = DateCheck(output1.ListOfAttendances(t).WeekEnding)
                                                                drAttendanceQueryEdit("FeeForChargedStandardHours") = DecCheck(output1.ListOfAttendances(t).FeeForChargedStandardHours)
                                                                drAttendanceQueryEdit("FeeForChargedNonStandardHours") = DecCheck(output1.ListOfAttendances(t).FeeForChargedNonStandardHours)
                                                                drAttendanceQueryEdit("FeeForChargedAllStandardHours") = DecCheck(output1.ListOfAttendances(t).FeeForAllChargedHours)
                                                                drAttendanceQueryEdit("TotalFee") = DecCheck(output1.ListOfAttendances(t).TotalFee)
                                                                drAttendanceQueryEdit("ChargedStandardHours") = dbNullCheck(output1.ListOfAttendances(t).ChargedStandardHours)
                                                                drAttendanceQueryEdit("ChargedNonStandardHours") = dbNullCheck(output1.ListOfAttendances(t).ChargedNonStandardHours)
                                                                drAttendanceQueryEdit("IncreaseEntitlementReason") = dbNullCheck(output1.ListOfAttendances(t).IncreaseEntitlementReason)
                                                                drAttendanceQueryEdit("IncreaseHoursReason") = dbNullCheck(output1.ListOfAttendances(t).IncreaseHoursReason)
                                                                drAttendanceQueryEdit("NumberofAbsences") = NumCheck(output1.ListOfAttendances(t).NumberofAbsences)
                                                                drAttendanceQueryEdit("ClaimedPeriodsOf24HourCare") = NumCheck(output1.ListOfAttendances(t).ClaimedPeriodsOf24HourCare)
                                                                drAttendanceQueryEdit("ChargedJFAStandardHours") = dbNullCheck(output1.ListOfAttendances(t).ChargedJFAStandardHours)
                                                                drAttendanceQueryEdit("ChargedJFANonStandardHours") = dbNullCheck(output1.ListOfAttendances(t).ChargedJFANonStandardHours)
                                                                drAttendanceQueryEdit("FeeForChargedJFAStandardHours") = DecCheck(output1.ListOfAttendances(t).FeeForChargedJFAStandardHours)
                                                                drAttendanceQueryEdit("FeeForChargedJFANonStandardHours") = DecCheck(output1.ListOfAttendances(t).FeeForChargedJFANonStandardHours)
                                                                drAttendanceQueryEdit("FeeForAllChargedJFAHours") = DecCheck(output1.ListOfAttendances(t).FeeForAllChargedJFAHours)
                                                                drAttendanceQueryEdit("CCBSchoolChild") = dbNullCheck(output1.ListOfAttendances(t).CCBSchoolChild)
                                                                drAttendanceQueryEdit("ClaimedMultipleChildCount") = output1.ListOfAttendances(t).ClaimedMultipleChildCount
                                                                drAttendanceQueryEdit("NominatedHours") = dbNullCheck(output1.ListOfAttendances(t).NominatedHours)
                                                                drAttendanceQueryEdit("JFAPaymentStatus") = dbNullCheck(output1.ListOfAttendances(t).JFAPaymentStatus)
                                                                drAttendanceQueryEdit("CCBTotalFeeReduction") = DecCheck(output1.ListOfAttendances(t).CCBTotalFeeReduction)
                                                                drAttendanceQueryEdit("CCBAdjustments") = DecCheck(output1.ListOfAttendances(t).CCBAdjustments)
                                                                drAttendanceQueryEdit("CCBPayToService") = DecCheck(output1.ListOfAttendances(t).CCBPayToService)
                                                                drAttendanceQueryEdit("CCRPayToService") = DecCheck(output1.ListOfAttendances(t).CCRPayToService)
                                                                drAttendanceQueryEdit("JFATotalEntitlement") = DecCheck(output1.ListOfAttendances(t).JFATotalEntitlement)
                                                                drAttendanceQueryEdit("JFAAdjustments") = DecCheck(output1.ListOfAttendances(t).JFAAdjustments)
                                                                drAttendanceQueryEdit("JFAPayToService") = DecCheck(output1.ListOfAttendances(t).JFAPayToService)
                                                                drAttendanceQueryEdit("CCBTotalHours") = dbNullCheck(output1.ListOfAttendances(t).CCBTotalHours)
                                                                drAttendanceQueryEdit("JFATotalHours") = dbNullCheck(output1.ListOfAttendances(t).JFATotalHours)
                                                                drAttendanceQueryEdit("CCBType") = dbNullCheck(output1.ListOfAttendances(t).CCBType)
                                                                drAttendanceQueryEdit("CCBMethod") = dbNullCheck(output1.ListOfAttendances(t).CCBMethod)
                                                                drAttendanceQueryEdit("CCBPercentage") = DecCheck(output1.ListOfAttendances(t).CCBPercentage)
                                                                drAttendanceQueryEdit("CCBStandardHoursFeeReduction") = DecCheck(output1.ListOfAttendances(t).CCBStandardHoursFeeReduction)
                                                                drAttendanceQueryEdit("CCBNonStandardHoursFeeReduction") = DecCheck(output1.ListOfAttendances(t).CCBNonStandardHoursFeeReduction)
                                                                drAttendanceQueryEdit("CCBStandardHours") = dbNullCheck(output1.ListOfAttendances(t).CCBStandardHours)
                                                                drAttendanceQueryEdit("CCBNonStandardHours") = dbNullCheck(output1.ListOfAttendances(t).CCBNonStandardHours)
                                                                drAttendanceQueryEdit("CCBCalculationDetails") = dbNullCheck(output1.ListOfAttendances(t).CCBCalculationDetails)
                                                                drAttendanceQueryEdit("CCBIneligible") = dbNullCheck(output1.ListOfAttendances(t).CCBIneligible)
                                                                drAttendanceQueryEdit("CCBIneligibleReason") = dbNullCheck(output1.ListOfAttendances(t).CCBIneligibleReason)
                                                                drAttendanceQueryEdit("CCBLDCPartTimeRate") = DecCheck(output1.ListOfAttendances(t).CCBLDCPartTimeRate)
                                                                drAttendanceQueryEdit("CCBNumberofAbsencesPaid") = NumCheck(output1.ListOfAttendances(t).CCBNumberofAbsencesPaid)
                                                                drAttendanceQueryEdit("CCBPeriodof24HourCarePaid") = NumCheck(output1.ListOfAttendances(t).CCBPeriodof24HourCarePaid)
                                                                drAttendanceQueryEdit("CCBMultipleChildCount") = NumCheck(output1.ListOfAttendances(t).CCBMultipleChildCount)
                                                                drAttendanceQueryEdit("JFAStandardHoursEntitlement") = DecCheck(output1.ListOfAttendances(t).JFAStandardHoursEntitlement)
                                                                drAttendanceQueryEdit("JFANonStandardHoursEntitlement") = DecCheck(output1.ListOfAttendances(t).JFANonStandardHoursEntitlement)
                                                                drAttendanceQueryEdit("JFAStandardHours") = dbNullCheck(output1.ListOfAttendances(t).JFAStandardHours)
                                                                drAttendanceQueryEdit("JFANonStandardHours") = dbNullCheck(output1.ListOfAttendances(t).JFANonStandardHours)
                                                                drAttendanceQueryEdit("JFACalculationDetails") = dbNullCheck(output1.ListOfAttendances(t).JFACalculationDetails)
                                                                drAttendanceQueryEdit("JFAIneligible") = dbNullCheck(output1.ListOfAttendances(t).JFAIneligible)
                                                                drAttendanceQueryEdit("JFAIneligibleReason") = dbNullCheck(output1.ListOfAttendances(t).JFAIneligibleReason)
                                                                drAttendanceQueryEdit("YTDAbsences") = NumCheck(output1.ListOfAttendances(t).YTDAbsences)
                                                                drAttendanceQueryEdit("CCBRecovery") = dbNullCheck(output1.ListOfAttendances(t).CCBRecovery)
                                                                drAttendanceQueryEdit("TotalJFAFee") = DecCheck(output1.ListOfAttendances(t).TotalJFAFee)
                                                                drAttendanceQueryEdit("ServiceExempt") = dbNullCheck(output1.ListOfAttendances(t).ServiceExempt)

                                                                ' Comparing with Nothing compares with the default
                                                                ' Date, so only a later date is stored. An empty or
                                                                ' default value writes DBNull.
                                                                If DateCheck(output1.ListOfAttendances(t).RecoveryPlanDate) > Nothing Then
                                                                    drAttendanceQueryEdit("RecoveryPlanDate") = DateCheck(output1.ListOfAttendances(t).RecoveryPlanDate)
                                                                Else
                                                                    drAttendanceQueryEdit("RecoveryPlanDate") = DBNull.Value
                                                                End If
                                                            Catch ex As Exception
                                                                MsgBox(ex.Message & vbNewLine & "Updating New Attendance", , "Error 42")
                                                            End Try

                                                            ' The edited row is saved straight away. If the save
                                                            ' fails, the local attendance and its sessions are
                                                            ' deleted by ID, so the next synchronisation inserts
                                                            ' the attendance fresh, and paging stops for this
                                                            ' approval ID.
                                                            Try
                                                                da.Update(dsAttendances, "tblAttendances")
                                                                dsAttendances.Tables("tblAttendances").AcceptChanges()

                                                            Catch ex As Exception

                                                                Dim DeleteAttendanceSQL As String
                                                                Dim DeleteSessionSQL As String


                                                                ' The delete command has its own connection,
                                                                ' separate from the adapter connection that failed.
                                                                DeleteAttendanceSQL = "Delete From CCMSAttendance Where FaCSIAAttendanceID = ?"
                                                                DeleteSessionSQL = "Delete From CCMSSessions Where AttendanceID = ?"

                                                                Dim cmdDelete As OleDb.OleDbCommand
                                                                cmdDelete = New OleDb.OleDbCommand(DeleteAttendanceSQL, New OleDb.OleDbConnection(gblConnectionString))
                                                                With cmdDelete
                                                                    .Connection.Open()
                                                                    .CommandType = CommandType.Text
                                                                    .CommandText = DeleteAttendanceSQL
                                                                    ' As in the single-attendance refresh, one
                                                                    ' positional parameter serves both deletes, because
                                                                    ' it stays attached when CommandText changes.
                                                                    .Parameters.AddWithValue("@AttendanceID", sAttendanceID)
                                                                    .ExecuteNonQuery()
                                                                    .CommandText = DeleteSessionSQL
                                                                    .ExecuteNonQuery()
                                                                    .Connection.Dispose()
                                                                    .Dispose()
                                                                End With

                                                                DuplicatedRecordDeleted = DuplicatedRecordDeleted + 1
                                                                ' Unattended runs skip this message box.
                                                                If Not RunUpdate Then
                                                                    MsgBox(ex.Message & vbNewLine & "The Record That Was Responsible For This Error Has Been Removed" & _
                                                                       vbNewLine & vbNewLine & "You Will Need To Synchronise Attendances Again - Thank You", , "Record Removed")
                                                                End If

                                                                ' Exit While leaves the paging loop for this
                                                                ' approval ID and skips the end-of-page save. No
                                                                ' further pages are fetched, and the For loop moves
                                                                ' on to the next approval ID.
                                                                Exit While
                                                            End Try

                                                        End If
                                                    End If

                                                    '
                                                    ' Update CCB Summary using the AttendanceID 
                                                    ' downloaded from CCSS.
                                                    '
                                                    Dim sql As String
                                                    Dim sql1 As String = ""
                                                    Dim SBAApprovalId As String = dbNullCheck(output1.ListOfAttendances(t).CCBApprovalId)
                                                    Dim sAttendanceStatus As String = dbNullCheck(output1.ListOfAttendances(t).AttendanceStatus)
                                                    ' The year week is derived from the attendance's own
                                                    ' week ending, so CCBSummary and Transactions rows
                                                    ' are matched by that week and the child.
                                                    Dim YearWeek1 As String = clsYearWeekDates.GetYWFromDate(DateCheck(output1.ListOfAttendances(t).WeekEnding))
                                                    Dim AttendanceID1 As String = dbNullCheck(output1.ListOfAttendances(t).FaCSIAAttendanceId)
                                                    Dim cmdText As String = ""
                                                    '
                                                    ' Only Update CCB if attendance has been Validated by CCMs
                                                    '
                                                    If sAttendanceStatus = "Processed" Or sAttendanceStatus = "Processing" Or sAttendanceStatus = "Submitted" Then
                                                        ' Only Processed, Processing or Submitted
                                                        ' attendances link their ID into CCBSummary and
                                                        ' Transactions. For any other status, the updates
                                                        ' write an empty ID in its place.
                                                        cmdText = AttendanceID1
                                                    End If
                                                    Dim ChildID1 As String
                                                    ChildID1 = "SELECT CCMSEnrolments.ChildID" & _
                                                    " FROM (CCMSAttendance INNER JOIN CCMSEnrolments ON" & _
                                                    " CCMSAttendance.FaCSIAEnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID)" & _
                                                    " INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID " & _
                                                    " Where CCMSAttendance.FaCSIAAttendanceID = ? "

                                                    ' Runs on the attendance adapter's connection,
                                                    ' opened at the start of this approval ID. When no
                                                    ' child is found, the Nothing result converts to 0.
                                                    cmd = New OleDb.OleDbCommand(ChildID1, cn)
                                                    With cmd
                                                        .CommandType = CommandType.Text
                                                        .CommandText = ChildID1
                                                        .Parameters.AddWithValue("@AttendanceID", AttendanceID1)
                                                        ChildID = .ExecuteScalar
                                                        .Dispose()
                                                    End With

                                                    System.Windows.Forms.Application.DoEvents()

                                                    ' Reset for each attendance, so one attendance's
                                                    ' percentage text never carries over to the next.
                                                    sCCBPercentage = ""
                                                    ' Percentage text is added only when it is requested
                                                    ' and the stored status is neither Cancelling nor
                                                    ' Cancelled. Example: a percentage of 50 and a rate
                                                    ' of 1 give , CCBPercent{0} = 50, PartTimeLoading =
                                                    ' 1, and {0} is then filled according to the care
                                                    ' type.
                                                    If updateCCBPercentage AndAlso UCase(drAttendanceQueryEdit("AttendanceStatus").ToString) <> "CANCELLING" AndAlso UCase(drAttendanceQueryEdit("AttendanceStatus").ToString) <> "CANCELLED" Then
                                                        If clsCentreDetails.ProgramConverted = "" Then
                                                            ' While ProgramConverted is empty, the percentage
                                                            ' column name carries a {0} placeholder.
                                                            ' String.Format below fills it with empty text,
                                                            ' Before, After or VAC, so a BSC attendance writes
                                                            ' CCBPercentBefore. When no percentage is requested,
                                                            ' the text is empty, and Format leaves it empty.
                                                            sCCBPercentage = ", CCBPercent{0} = " & ccbpercentage & ", PartTimeLoading = " & ccbpartrate
                                                        Else
                                                            sCCBPercentage = ", CCBPercentage = " & ccbpercentage & ", PartTimeLoading = " & ccbpartrate
                                                        End If
                                                    End If

                                                    ' Before conversion, two attendance-ID columns are
                                                    ' written. sql sets AttendanceID for LDC, OCC and
                                                    ' FDC, AttendanceIDBefore for BSC, AttendanceIDAfter
                                                    ' for ASC and AttendanceIDVAC for VAC. sql1 sets
                                                    ' AttendanceID, AttendanceIDBSC, AttendanceIDASC or
                                                    ' AttendanceIDVAC. After conversion, only the sql1
                                                    ' columns are written. An approval ID matching no
                                                    ' case blanks SBAApprovalId.
                                                    If clsCentreDetails.ProgramConverted = "" Then
                                                        Select Case SBAApprovalId
                                                            Case clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDOCC, clsCentreDetails.ServiceCCBApprovalIDFDC
                                                                sCCBPercentage = String.Format(sCCBPercentage, "")
                                                                sql = "Update CCBSummary Set AttendanceID = ?" & sCCBPercentage & _
                                                                        " Where YearWeek  = ? and ChildID = " & ChildID
                                                                sql1 = "Update CCBSummary Set AttendanceID = ?" & sCCBPercentage &
                                                                " Where YearWeek  = ? and ChildID = " & ChildID

                                                            Case clsCentreDetails.ServiceCCBApprovalIDBSC
                                                                sCCBPercentage = String.Format(sCCBPercentage, "Before")
                                                                sql = "Update CCBSummary Set AttendanceIDBefore = ?" & sCCBPercentage & _
                                                                     " Where YearWeek  = ? and ChildID = " & ChildID
                                                                sql1 = "Update CCBSummary Set AttendanceIDBSC = ?" & sCCBPercentage &
                                                                " Where YearWeek  = ? and ChildID = " & ChildID

                                                            Case clsCentreDetails.ServiceCCBApprovalIDASC
                                                                sCCBPercentage = String.Format(sCCBPercentage, "After")
                                                                sql = "Update CCBSummary Set AttendanceIDAfter =  ?" & sCCBPercentage & _
                                                                     " Where YearWeek  = ? and ChildID = " & ChildID
                                                                sql1 = "Update CCBSummary Set AttendanceIDASC =  ?" & sCCBPercentage &
                                                                " Where YearWeek  = ? and ChildID = " & ChildID

                                                            Case clsCentreDetails.ServiceCCBApprovalIDVAC
                                                                sCCBPercentage = String.Format(sCCBPercentage, "VAC")
                                                                sql = "Update CCBSummary Set AttendanceIDVAC =    ?" & sCCBPercentage & _
                                                                     " Where YearWeek  = ? and ChildID = " & ChildID
                                                                sql1 = "Update CCBSummary Set AttendanceIDVAC =    ?" & sCCBPercentage &
                                                                " Where YearWeek  = ? and ChildID = " & ChildID

                                                            Case Else
                                                                SBAApprovalId = ""
                                                        End Select
                                                    Else
                                                        ' After conversion the percentage column is the
                                                        ' fixed CCBPercentage, so String.Format finds no
                                                        ' placeholder and returns the text unchanged.
                                                        Select Case SBAApprovalId
                                                            Case clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDOCC, clsCentreDetails.ServiceCCBApprovalIDFDC
                                                                sCCBPercentage = String.Format(sCCBPercentage, "")
                                                                sql1 = "Update CCBSummary Set AttendanceID = ?" & sCCBPercentage &
                                                                " Where YearWeek  = ? and ChildID = " & ChildID

                                                            Case clsCentreDetails.ServiceCCBApprovalIDBSC
                                                                sCCBPercentage = String.Format(sCCBPercentage, "Before")
                                                                sql1 = "Update CCBSummary Set AttendanceIDBSC = ?" & sCCBPercentage &
                                                                " Where YearWeek  = ? and ChildID = " & ChildID

                                                            Case clsCentreDetails.ServiceCCBApprovalIDASC
                                                                sCCBPercentage = String.Format(sCCBPercentage, "After")
                                                                sql1 = "Update CCBSummary Set AttendanceIDASC =  ?" & sCCBPercentage &
                                                                " Where YearWeek  = ? and ChildID = " & ChildID

                                                            Case clsCentreDetails.ServiceCCBApprovalIDVAC
                                                                sCCBPercentage = String.Format(sCCBPercentage, "VAC")
                                                                sql1 = "Update CCBSummary Set AttendanceIDVAC =    ?" & sCCBPercentage &
                                                                " Where YearWeek  = ? and ChildID = " & ChildID

                                                            Case Else
                                                                SBAApprovalId = ""
                                                        End Select
                                                    End If

                                                    ' Nothing is written to CCBSummary or Transactions
                                                    ' when the approval ID matched no case.
                                                    If SBAApprovalId > "" Then
                                                        If clsCentreDetails.ProgramConverted = "" Then
                                                            Try
                                                                ' Unconverted data: the first statement sets the sql
                                                                ' column. An error is shown, and the second update
                                                                ' still runs.
                                                                Dim cmdSBAUpdate As New OleDb.OleDbCommand(sql, New OleDb.OleDbConnection(gblConnectionString))
                                                                With cmdSBAUpdate
                                                                    .Connection.Open()
                                                                    .CommandType = CommandType.Text
                                                                    .CommandText = sql
                                                                    .Parameters.AddWithValue("@AttendanceID", cmdText)
                                                                    .Parameters.AddWithValue("@YearWeek", YearWeek1)
                                                                    .ExecuteNonQuery()
                                                                    System.Windows.Forms.Application.DoEvents()
                                                                    .Connection.Dispose()
                                                                    .Dispose()
                                                                End With
                                                            Catch ex As Exception
                                                                MsgBox(ex.Message)
                                                            End Try

                                                            Try
                                                                ' The command is built with sql but run with sql1.
                                                                ' The same command then updates this child's
                                                                ' EntryType 2 Transactions rows for the week,
                                                                ' setting the attendance ID and setting FeeGenerated
                                                                ' to -1, which is Jet's True.
                                                                Dim cmdSBAUpdate_1 As New OleDb.OleDbCommand(sql, New OleDb.OleDbConnection(gblConnectionString))
                                                                With cmdSBAUpdate_1
                                                                    .Connection.Open()
                                                                    .CommandType = CommandType.Text
                                                                    .CommandText = sql1
                                                                    .Parameters.AddWithValue("@AttendanceID", cmdText)
                                                                    .Parameters.AddWithValue("@YearWeek", YearWeek1)
                                                                    .ExecuteNonQuery()
                                                                    System.Windows.Forms.Application.DoEvents()
                                                                    .CommandText = "Update Transactions Set AttendanceID =  ? , FeeGenerated = -1  Where YearWeek  = ? and ChildID = " & ChildID & " and EntryType = 2"
                                                                    ' The parameters are cleared and re-added in the
                                                                    ' same order, so the two ? markers again receive the
                                                                    ' attendance ID and then the year week.
                                                                    .Parameters.Clear()
                                                                    .Parameters.AddWithValue("@AttendanceID", cmdText)
                                                                    .Parameters.AddWithValue("@YearWeek", YearWeek1)
                                                                    .ExecuteNonQuery()
                                                                    System.Windows.Forms.Application.DoEvents()
                                                                    .Connection.Dispose()
                                                                    .Dispose()
                                                                End With

                                                            Catch ex As Exception
                                                                MsgBox(ex.Message)
                                                            End Try
                                                        Else
                                                            Try
                                                                ' Converted data: one CCBSummary update runs. Then
                                                                ' EntryType 2 Transactions rows for the child and
                                                                ' week whose FeeGenerated is already -1 receive the
                                                                ' attendance ID. The parameters from the first
                                                                ' statement are reused, because the new statement
                                                                ' needs them in the same order.
                                                                Dim cmdSBAUpdate_1 As New OleDb.OleDbCommand(sql1, New OleDb.OleDbConnection(gblConnectionString))
                                                                With cmdSBAUpdate_1
                                                                    .Connection.Open()
                                                                    .CommandType = CommandType.Text
                                                                    .CommandText = sql1
                                                                    .Parameters.AddWithValue("@AttendanceID", cmdText)
                                                                    .Parameters.AddWithValue("@YearWeek", YearWeek1)
                                                                    .ExecuteNonQuery()
                                                                    System.Windows.Forms.Application.DoEvents()
                                                                    ' Unlike the unconverted path, this statement leaves
                                                                    ' FeeGenerated unchanged and touches only rows where
                                                                    ' it is already -1.
                                                                    .CommandText = "Update Transactions Set AttendanceID =  ?  Where YearWeek  = ? and ChildID = " & ChildID & " and EntryType = 2 and FeeGenerated = -1 "
                                                                    .ExecuteNonQuery()
                                                                    System.Windows.Forms.Application.DoEvents()
                                                                    .Connection.Dispose()
                                                                    .Dispose()
                                                                End With

                                                            Catch ex As Exception
                                                                MsgBox(ex.Message)
                                                            End Try
                                                        End If


                                                    End If
                                                    ' All local sessions for the attendance are deleted
                                                    ' before the fresh copy is added, so the stored
                                                    ' sessions mirror the service's list exactly. A
                                                    ' failure is shown, and the refresh continues.
                                                    Try
                                                        Dim cmdDeleteSession As New OleDb.OleDbCommand("Delete from CCMSSessions where AttendanceID = ?", New OleDb.OleDbConnection(gblConnectionString))
                                                        With cmdDeleteSession
                                                            .Connection.Open()
                                                            .CommandType = CommandType.Text
                                                            .CommandText = "Delete from CCMSSessions where AttendanceID = ?"
                                                            .Parameters.AddWithValue("@AttendanceID", sAttendanceID)
                                                            .ExecuteNonQuery()
                                                            .Connection.Dispose()
                                                            .Dispose()
                                                        End With

                                                    Catch ex As Exception
                                                        MsgBox(ex.Message)
                                                    End Try
                                                    '
                                                    ' Refresh Sessions
                                                    '
                                                    daSessions.SelectCommand.CommandText = "Select * from CCMSSessions where AttendanceID = ?"
                                                    daSessions.SelectCommand.Parameters.Clear()
                                                    daSessions.SelectCommand.Parameters.AddWithValue("@AttendanceID", sAttendanceID)
                                                    dsSessionsSchema.Tables("tblSessions").Rows.Clear()
                                                    daSessions.Fill(dsSessionsSchema, "tblSessions")
                                                    Dim dtSessionsSchema As DataTable
                                                    dtSessionsSchema = dsSessionsSchema.Tables("tblSessions")

                                                    ' Every returned session is added without a
                                                    ' duplicate check, because the delete above removed
                                                    ' the old rows.
                                                    For r = 0 To output1.ListOfAttendances(t).ListOfSessions.Length - 1

                                                        Dim newSessionDate As Date = output1.ListOfAttendances(t).ListOfSessions(r).SessionDate
                                                        Dim newSessionStartTime = CDate(output1.ListOfAttendances(t).ListOfSessions(r).SessionStartTime.ToString)

                                                        Dim SessionrdrNewRow As DataRow = dtSessionsSchema.NewRow

                                                        SessionrdrNewRow("AttendanceID") = sAttendanceID
                                                        SessionrdrNewRow("ServiceProviderSessionReference") = output1.ListOfAttendances(t).ListOfSessions(r).ServiceProviderSessionReference
                                                        SessionrdrNewRow("SessionDate") = output1.ListOfAttendances(t).ListOfSessions(r).SessionDate
                                                        SessionrdrNewRow("SessionType") = output1.ListOfAttendances(t).ListOfSessions(r).SessionType
                                                        SessionrdrNewRow("SessionHours") = output1.ListOfAttendances(t).ListOfSessions(r).SessionHours
                                                        SessionrdrNewRow("SessionStartTime") = output1.ListOfAttendances(t).ListOfSessions(r).SessionStartTime.ToString
                                                        SessionrdrNewRow("SessionEndTime") = output1.ListOfAttendances(t).ListOfSessions(r).SessionEndTime.ToString
                                                        SessionrdrNewRow("AttendedHours") = output1.ListOfAttendances(t).ListOfSessions(r).AttendedHours
                                                        SessionrdrNewRow("FeeCharged") = output1.ListOfAttendances(t).ListOfSessions(r).FeeCharged
                                                        ' The absence reason is cut to its first 30
                                                        ' characters, as in the single-attendance refresh.
                                                        SessionrdrNewRow("AdditionalAbsenceReason") = Mid(dbNullCheck(output1.ListOfAttendances(t).ListOfSessions(r).AdditionalAbsenceReason), 1, 30)
                                                        SessionrdrNewRow("JFASession") = output1.ListOfAttendances(t).ListOfSessions(r).JFASession
                                                        SessionrdrNewRow("CarerId") = output1.ListOfAttendances(t).ListOfSessions(r).CarerId
                                                        ' The time-in and time-out columns are filled only
                                                        ' when TimeIn1 differs from its type's default
                                                        ' value. Otherwise all eight columns keep the new
                                                        ' row's defaults.
                                                        If output1.ListOfAttendances(t).ListOfSessions(r).TimeIn1 <> Nothing Then
                                                            SessionrdrNewRow("TimeIn1") = dbNullCheck(output1.ListOfAttendances(t).ListOfSessions(r).TimeIn1.ToString)
                                                            SessionrdrNewRow("TimeOut1") = output1.ListOfAttendances(t).ListOfSessions(r).TimeOut1.ToString
                                                            SessionrdrNewRow("TimeIn2") = DateCheck(output1.ListOfAttendances(t).ListOfSessions(r).TimeIn2)
                                                            SessionrdrNewRow("TimeOut2") = DateCheck(output1.ListOfAttendances(t).ListOfSessions(r).TimeOut2)
                                                            SessionrdrNewRow("TimeIn3") = DateCheck(output1.ListOfAttendances(t).ListOfSessions(r).TimeIn3)
                                                            SessionrdrNewRow("TimeOut3") = DateCheck(output1.ListOfAttendances(t).ListOfSessions(r).TimeOut3)
                                                            SessionrdrNewRow("TimeIn4") = DateCheck(output1.ListOfAttendances(t).ListOfSessions(r).TimeIn4)
                                                            SessionrdrNewRow("TimeOut4") = DateCheck(output1.ListOfAttendances(t).ListOfSessions(r).TimeOut4)

                                                        End If
                                                        SessionrdrNewRow("MoreThanFour") = output1.ListOfAttendances(t).ListOfSessions(r).MoreThanFour
                                                        SessionrdrNewRow("Start24HrCarePeriod") = output1.ListOfAttendances(t).ListOfSessions(r).Start24HrCarePeriod
                                                        SessionrdrNewRow("PreSchoolIndicator") = output1.ListOfAttendances(t).ListOfSessions(r).PreschoolIndicator
                                                        SessionrdrNewRow("PreSchoolHours") = output1.ListOfAttendances(t).ListOfSessions(r).PreschoolHours
                                                        ' If adding a row fails, the rows added so far are
                                                        ' saved and the error is shown. The loop continues,
                                                        ' and the final Update below writes the rest.
                                                        Try
                                                            dtSessionsSchema.Rows.Add(SessionrdrNewRow)

                                                        Catch ex As Exception
                                                            daSessions.Update(dsSessionsSchema, "tblSessions")
                                                            dsSessionsSchema.Tables("tblSessions").AcceptChanges()
                                                            MsgBox(ex.Message, , "Error 2 Updating Sessions")

                                                        End Try
                                                    Next
                                                    ' All new sessions for this attendance are written
                                                    ' in one update and then accepted, so the next
                                                    ' attendance starts from a clean table.
                                                    daSessions.Update(dsSessionsSchema, "tblSessions")
                                                    dsSessionsSchema.Tables("tblSessions").AcceptChanges()

                                                    System.Windows.Forms.Application.DoEvents()


                                                Catch ex As Exception
                                                    ' A per-attendance error asks whether to continue.
                                                    ' Cancel leaves this page's attendance loop, but
                                                    ' paging goes on unless this was the last page.
                                                    If MsgBox(ex.Message, MsgBoxStyle.OkCancel, "Contine?") = MsgBoxResult.Cancel Then
                                                        Exit For
                                                    End If
                                                End Try
                                            Next


                                        Else

                                            ' A return message other than OK ends paging for this
                                            ' approval ID silently.
                                            LastPage = True

                                        End If
                                    Catch ex As Exception
                                        ' Service failures end paging for this approval ID. The
                                        ' other approval IDs are still queried.
                                        MsgBox(ex.Message, , "CCMS System Not Available")
                                        LastPage = True
                                    End Try
                                    Try
                                        ' Saves any changes still pending in the attendance
                                        ' DataSet after the page. Errors at this step are ignored.
                                        Dim dsChanges As DataSet = dsAttendances.GetChanges()
                                        If Not dsChanges Is Nothing Then
                                            da.Update(dsChanges, "tblAttendances")
                                            dsChanges.Dispose()
                                        End If

                                        ' Accepting here means the next page's GetChanges holds
                                        ' only that page's edits.
                                        dsAttendances.Tables("tblAttendances").AcceptChanges()

                                    Catch ex As Exception

                                    End Try

                                End While
                            Catch ex As Exception
                                ' A failure to open the connection or load this week's rows is
                                ' reported, and the next approval ID is tried.
                                MsgBox(ex.Message, , "Unable to Open Connection or Open DataSet")
                            End Try
                        End Using
                    End Using
                End Using
            End If
        Next

        ' Shortfall check. Example: 40 local rows for the week before the run and 38 returned by
        ' the service set AutoUpdateSuccess to False, and in an interactive run the user is asked
        ' to resynchronise. A week with as many rows returned as stored, or more, passes.
        If RecordsDownloaded < AttCount Then
            AutoUpdateSuccess = False
            If Not RunUpdate Then
                MsgBox("Only " & RecordsDownloaded & " records downloaded expected " & AttCount & vbNewLine & _
                       "Please resynchronize week ending " & weekEnding, , "Lets Try That Again")
            End If

        End If

        System.Windows.Forms.Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Reloads the list for the current week inputs with no weekday filter, then clears the
    ''' progress and counter labels.
    ''' </summary>
    Private Sub butCurrentAttendances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCurrentAttendances.Click
        FillListView()
        Me.lblProgressMessage.Visible = False
        Me.lblProgressMessage.Text = ""
        lblRecordCounter.Text = ""
    End Sub

    ''' <summary>
    ''' Copies each listed attendance's CCB percentage and part-time loading into the child's
    ''' CCBSummary row for that week, choosing the column by approval ID as the sync does. Values
    ''' are read from the list view text, so this relies on FillListView's column order and
    ''' formatting. It uses sub-items 1 approval ID, 5 week ending, 6 part-time rate, 7 percentage,
    ''' 11 status and 21 child ID.
    ''' </summary>
    Private Sub btnUpdateCCB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateCCB.Click
        Dim sCCBPercent As Decimal
        Dim sPartTimeLoading As Decimal
        Dim errString As String = ""
        Dim YearWeek As String
        Dim CCBApprovalID As String
        Dim chID As Integer
        Dim recordCount As Integer = 0
        lblRecordCounter.Visible = True
        For Each itm As ListViewItem In Me.lvAttendanceDetails.Items
            Try
                recordCount = recordCount + 1
                lblRecordCounter.Text = "Records: " & recordCount
                lblRecordCounter.Update()
                '    
                errString = ""
                CCBApprovalID = itm.SubItems(1).Text
                ' The year week is derived from the displayed week-ending text, which FillListView
                ' wrote in the short date format.
                YearWeek = clsYearWeekDates.GetYWFromDate(DateCheck(itm.SubItems(5).Text))
                ' The part-time rate is parsed from text that the ##0 format has already rounded,
                ' so a stored rate of 0.75 reaches CCBSummary as 1. The percentage keeps its two
                ' decimal places.
                sPartTimeLoading = Decimal.Parse(itm.SubItems(6).Text)
                sCCBPercent = Decimal.Parse(itm.SubItems(7).Text)
                ' Integer.Parse throws on empty or non-numeric text, which skips the row as
                ' described above.
                chID = Integer.Parse(itm.SubItems(21).Text)
                Dim sqlStr As String = ""
                errString = ""
                ' Cancelling and Cancelled rows are left untouched, including rows the cancel
                ' button has just marked Cancelling in the list.
                If UCase(itm.SubItems(11).Text) <> "CANCELLING" AndAlso UCase(itm.SubItems(11).Text) <> "CANCELLED" Then

                    If clsCentreDetails.ProgramConverted = "" Then
                        ' Example before conversion: a percentage of 50.00, a rate of 1 and a BSC
                        ' approval ID give Update CCBSummary Set  CCBPercentBefore = 50.00,
                        ' PartTimeLoading = 1 Where YearWeek = 'yearweek' and ChildID = n. The
                        ' values are inlined as text in the current culture.
                        errString = " CCBPercent{0} = " & sCCBPercent & ", PartTimeLoading = " & sPartTimeLoading

                        Select Case CCBApprovalID
                            Case clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDOCC, clsCentreDetails.ServiceCCBApprovalIDFDC
                                errString = String.Format(errString, "")
                                sqlStr = "Update CCBSummary Set " & errString & _
                                        " Where YearWeek  = '" & YearWeek & "' and ChildID = " & chID

                            Case clsCentreDetails.ServiceCCBApprovalIDBSC
                                errString = String.Format(errString, "Before")
                                sqlStr = "Update CCBSummary Set " & errString & _
                                    " Where YearWeek  = '" & YearWeek & "' and ChildID = " & chID

                            Case clsCentreDetails.ServiceCCBApprovalIDASC
                                errString = String.Format(errString, "After")
                                sqlStr = "Update CCBSummary Set " & errString & _
                                        " Where YearWeek  = '" & YearWeek & "' and ChildID = " & chID

                            Case clsCentreDetails.ServiceCCBApprovalIDVAC
                                errString = String.Format(errString, "VAC")
                                sqlStr = "Update CCBSummary Set " & errString & _
                                        " Where YearWeek  = '" & YearWeek & "' and ChildID = " & chID

                            Case Else
                                ' An approval ID matching no case blanks CCBApprovalID, so no
                                ' statement runs for that row.
                                CCBApprovalID = ""
                        End Select
                    Else
                        ' After conversion, every care type writes the same CCBPercentage and
                        ' PartTimeLoading columns. The approval ID only decides whether the row is
                        ' updated at all.
                        errString = " CCBPercentage = " & sCCBPercent & ", PartTimeLoading = " & sPartTimeLoading

                        Select Case CCBApprovalID
                            Case clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDOCC, clsCentreDetails.ServiceCCBApprovalIDFDC
                                sqlStr = "Update CCBSummary Set " & errString & _
                                        " Where YearWeek  = '" & YearWeek & "' and ChildID = " & chID

                            Case clsCentreDetails.ServiceCCBApprovalIDBSC
                                sqlStr = "Update CCBSummary Set " & errString & _
                                    " Where YearWeek  = '" & YearWeek & "' and ChildID = " & chID

                            Case clsCentreDetails.ServiceCCBApprovalIDASC
                                sqlStr = "Update CCBSummary Set " & errString & _
                                        " Where YearWeek  = '" & YearWeek & "' and ChildID = " & chID

                            Case clsCentreDetails.ServiceCCBApprovalIDVAC
                                sqlStr = "Update CCBSummary Set " & errString & _
                                        " Where YearWeek  = '" & YearWeek & "' and ChildID = " & chID

                            Case Else
                                CCBApprovalID = ""
                        End Select
                    End If
                    If CCBApprovalID > "" Then
                        Try
                            ' Each row's update opens and disposes its own connection. A failure
                            ' is shown, and the loop continues with the next row.
                            Dim cmdSBAUpdate As New OleDb.OleDbCommand(sqlStr, New OleDb.OleDbConnection(gblConnectionString))
                            With cmdSBAUpdate
                                .Connection.Open()
                                .CommandType = CommandType.Text
                                .CommandText = sqlStr
                                .ExecuteNonQuery()
                                System.Windows.Forms.Application.DoEvents()
                                .Connection.Dispose()
                                .Dispose()
                            End With
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try

                    End If
                End If
            Catch ex As Exception
                ' Only errors raised after the SQL fragment was built stop the loop; earlier
                ' errors skip the row quietly.
                If errString <> "" Then
                    MsgBox(ex.Message)
                    Exit For
                End If
            End Try
        Next
        lblRecordCounter.Text = "Records: " & recordCount & " Completed"
        lblRecordCounter.Update()

        ' Unattended runs close the form once every row has been processed.
        If RunUpdate Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Shows or hides the four end-of-range controls with the checkbox. The checkbox also decides
    ''' whether FillListView and the sync use a range.
    ''' </summary>
    Private Sub chkIncEndWeek_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncEndWeek.CheckedChanged
        txtYearWeekEnd.Visible = chkIncEndWeek.Checked
        txtWeekEndingDateEnd.Visible = chkIncEndWeek.Checked
        lblYearWeekEnd.Visible = chkIncEndWeek.Checked
        lblWeekEndingEnd.Visible = chkIncEndWeek.Checked

    End Sub

    ''' <summary>
    ''' Narrows the current list to the selected row's child by removing the other rows in place,
    ''' without querying again. The full list returns with the next reload.
    ''' </summary>
    Private Sub btnSelectedChild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectedChild.Click
        Dim i As Integer
        Dim chID As Integer
        Dim refreshCounter As Integer
        If lvAttendanceDetails.SelectedItems.Count > 0 Then
            ' Val reads the leading number of the child ID text. If that gives 0, because the text
            ' is empty or not numeric, the list is left unchanged.
            chID = Val(lvAttendanceDetails.SelectedItems(0).SubItems(21).Text)
            If chID > 0 Then
                ' The index advances only when a row is kept, because RemoveAt shifts the later
                ' rows down. Example: with child IDs 3, 5, 3 and 3 selected, index 0 is kept. At
                ' index 1 the row for child 5 is removed, so the second 3 moves to index 1 and is
                ' kept, and the loop ends at 2.
                While i < lvAttendanceDetails.Items.Count
                    If Val(lvAttendanceDetails.Items(i).SubItems(21).Text) <> chID Then
                        lvAttendanceDetails.Items.RemoveAt(i)
                    Else
                        i += 1
                    End If
                    ' The list repaints once every 21 passes. The counter climbs from 0 to 20, and
                    ' the pass that finds 20 repaints the list and resets the counter.
                    If refreshCounter = 20 Then
                        lvAttendanceDetails.Update()
                        refreshCounter = 0
                    Else
                        refreshCounter = refreshCounter + 1
                    End If
                End While
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the list for the current week inputs, keeping only attendances with a session on the
    ''' chosen weekday. Combo index 0 is blank and is rejected; index n is passed to FillListView as
    ''' n + 1.
    ''' </summary>
    Private Sub btnByDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnByDay.Click
        If cmbDays.SelectedIndex > 0 Then
            'position zero is blank
            FillListView(cmbDays.SelectedIndex + 1)
        Else
            MsgBox("Please select a day")
        End If

    End Sub

    Private Sub frmQueryAttendance_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged

    End Sub

    ''' <summary>
    ''' Clearing RunUpdate stops the VisibleChanged handler from starting an unattended task again
    ''' while the form goes away.
    ''' </summary>
    Private Sub frmQueryAttendance_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RunUpdate = False
    End Sub

End Class
