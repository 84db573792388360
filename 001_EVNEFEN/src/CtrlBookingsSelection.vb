''' <summary>
''' A user control that builds a weekly bookings roll for one year/week and a set of classes, then
''' shows it in a Crystal report viewer. Load fills the class list, and in auto mode it also enters
''' the week and selects the classes. Typing a week into txtWeekNo_TextChanged validates it, sets
''' SelectedWeek and shows the Monday-to-Sunday range. It also sets isNewTransactionsTable, which
''' decides whether Print builds its data from the account-based transactions or the older
''' Transactions table. Both builders turn the query rows into one WeeklyRoll row per child, with
''' seven day columns, in dtReportDataTable. Print then binds that table to one of two report
''' layouts.
''' </summary>
Public Class CtrlBookingsSelection
    Implements IPrint

    Private dsReportDataSet As New DataSet
    ''' <summary>
    ''' Replaced on every Print by whichever builder runs; the report document is bound to this
    ''' table.
    ''' </summary>
    Private dtReportDataTable As DataTable
    ''' <summary>
    ''' Empty means there is no valid week, and Print refuses to run; only txtWeekNo_TextChanged
    ''' sets it to a non-empty value after validation.
    ''' </summary>
    Private SelectedWeek As String
    ''' <summary>
    ''' True when the current week must be read through CreateReportDataAccount; it is reset on each
    ''' valid week entry.
    ''' </summary>
    Private isNewTransactionsTable As Boolean
    Private MondaysDate As Date
    Private AutoRun As Boolean

    ''' <summary>
    ''' In auto mode Load puts AutoYearWeek in the week box and picks every class.
    ''' </summary>
    Sub New(Optional ByVal RunInAutoMode As Boolean = False, Optional ByVal AutoYearWeek As String = "")
        InitializeComponent()
        ' Load writes this into the text box, and the TextChanged handler then clears it and
        ' validates it again, so an invalid auto week ends up empty.
        Me.SelectedWeek = AutoYearWeek
        AutoRun = RunInAutoMode

    End Sub

    ''' <summary>
    ''' The classification table is bound to the list box, and the builders read each selected row's
    ''' ID or ClassificationsGUID from it. In auto mode, setting the text fires
    ''' txtWeekNo_TextChanged before the classes are selected.
    ''' </summary>
    Private Sub CtrlBookingsSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Dim dtClasses As DataTable = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & CInt(TypeOfClassification.ClassType) & " order by Name")
        dtClasses.TableName = "Class"
        ' The class table is kept in dsReportDataSet under the name "Class"; the list box binds to
        ' the same table object.
        Me.dsReportDataSet.Tables.Add(dtClasses)
        lbClasses.DataSource = dtClasses
        lbClasses.DisplayMember = "Name"
        If AutoRun Then
            txtWeekNo.Text = SelectedWeek
            ' This calls the toggle handler, which selects every class only while the button reads
            ' "All".
            butSelectAll_Click(butSelectAll, EventArgs.Empty)
        End If

    End Sub

    Public Sub Print() Implements IPrint.Print

        ' Week validity is checked in txtWeekNo_TextChanged, which leaves SelectedWeek empty when
        ' ValidateYearWeek fails.
        If Len(txtWeekNo.Text) <> 4 Or SelectedWeek = "" Then
            MsgBox("Hey - Dont forget to enter a valid week number.", , "Week Number 1st")
            Exit Sub
        End If

        If lbClasses.SelectedItems.Count = 0 Then
            MsgBox("Please select at least one class.", , "Classes")
            Exit Sub
        End If

        ' The flag comes from the last valid week entered, so the data source always matches the
        ' week shown in the label.
        If isNewTransactionsTable Then
            CreateReportDataAccount()
        Else
            CreateReportData()
        End If

        Dim rptBookings As CrystalDecisions.CrystalReports.Engine.ReportDocument

        ' Only chkStandardFormat is read here, so leaving both format boxes unchecked gives the
        ' guardian layout.
        If chkStandardFormat.Checked Then
            rptBookings = New crtBookings
        Else
            rptBookings = New crtBookingsWithGuardian

        End If


        rptBookings.SetDataSource(dtReportDataTable)
        ' A Crystal formula needs a quoted string literal, so any single quote inside the centre
        ' name is doubled; Kid's Place becomes 'Kid''s Place'.
        rptBookings.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        rptBookings.DataDefinition.FormulaFields("SubSubHeading").Text = "'For Year/Week " & txtWeekNo.Text & "      " & lblWeekEndingDate.Text & "'"


        ' In summary mode Section3 is hidden, the ClassName1 object is shown, and the group header
        ' no longer starts a new page. Otherwise ClassName1 is hidden, and the builders put the
        ' "Bookings Report" prefix into ClassName instead.
        If chkSummary.Checked Then
            rptBookings.ReportDefinition.Sections("Section3").SectionFormat.EnableSuppress = True
            rptBookings.ReportDefinition.ReportObjects("ClassName1").ObjectFormat.EnableSuppress = False
            rptBookings.ReportDefinition.Sections("GroupHeaderSection1").SectionFormat.EnableNewPageBefore = False

        Else
            rptBookings.ReportDefinition.ReportObjects("ClassName1").ObjectFormat.EnableSuppress = True

        End If

        ' The viewer is modal, so Dispose runs only after the user closes it. An exception from
        ' building or showing the viewer is reported in a message box instead of being raised, and
        ' in that case Dispose is skipped.
        Try
            Dim ReportView As New frmReportsViewer(rptBookings, "Bookings Report")
            ReportView.ShowDialog()
            ReportView.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub txtWeekNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeekNo.TextChanged

        ' Clearing this first means partial or invalid text always leaves Print blocked until a
        ' valid week is entered.
        SelectedWeek = ""

        ' Texts shorter than four characters only clear the week; they show no message and keep
        ' the old label and flag.
        If txtWeekNo.Text.Length > 3 Then
            If Not clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
                lblWeekEndingDate.Text = ""
                Exit Sub
            End If
            MondaysDate = DateCheck(GetMondayDateFromYW(txtWeekNo.Text))
            ' The label shows the Monday date and the date six days later, covering the whole
            ' week.
            lblWeekEndingDate.Text = MondaysDate & " - " & DateAdd(DateInterval.Day, 6, MondaysDate)
            SelectedWeek = txtWeekNo.Text

            ' The default state is the old table with the normal background, and it is changed
            ' below only when needed.
            isNewTransactionsTable = False
            Me.BackColor = System.Drawing.SystemColors.Control

            If Not RunOldReports() Then
                ' This is a string comparison; for four-digit texts it orders like the numbers, so
                ' "1901" switches to the new table and "1826" does not.
                If txtWeekNo.Text > "1826" Then
                    'new transactions table
                    Me.BackColor = Color.LightGreen
                    isNewTransactionsTable = True

                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' The rows come back ordered by class, surname and first name, so one child's rows in one
    ''' class are adjacent. A new output row starts whenever ChildGuid changes, and the previous row
    ''' is added to the table at that point. A child booked in two classes therefore gets one row
    ''' per class.
    ''' </summary>
    Private Sub CreateReportDataAccount()

        Dim ChildCounter As Integer = 0
        Dim strWhereClass As String = ""
        For Each List As DataRowView In lbClasses.SelectedItems
            strWhereClass &= "'" & List("ClassificationsGUID") & "',"
        Next
        ' With two classes selected this gives " and ClassGuid in ('g1','g2')". Print has already
        ' ensured at least one class is selected, so the list is never empty.
        strWhereClass = " and ClassGUID in (" & strWhereClass.TrimEnd(","c) & ")"

        Dim CheckChildGuid As String
        Dim CheckClassGuid As Guid = Guid.Empty
        ' The empty-GUID string marks that no child row is pending yet, so the first change of
        ' child adds nothing.
        CheckChildGuid = CheckClassGuid.ToString
        Dim IsAbsent As String
        Dim RollerDetails As dsReportsRolls.WeeklyRollRow
        Dim CurrentRollerDetails As dsReportsRolls.WeeklyRollRow

        Me.dtReportDataTable = New dsReportsRolls.WeeklyRollDataTable

        Dim strSQL As String
        Dim objDataset As DataTable
        strSQL = " Select AccountTransactions.YearWeek, AccountTransactions.Absent, " _
              & "AccountTransactions.EntryType, AccountTransactions.EntryGuid, " _
              & " AccountTransactions.TransDate,  AccountTransactions.FeeGenerated, AccountTransactions.SessionType, Weekday(AccountTransactions.TransDate) as DayOfWeekNo , " _
        & " Classifications.Name As ClassName, Classifications.ClassificationsGUID as ClassGUID, Classifications.Comments As ClassMessage, Classifications.Name, " _
        & " Children.Surname, Children.FirstName, Surname & '  ' & Firstname AS ChildsFullName, Children.ChildrenGuid  as ChildGuid, " _
        & " Children.Allergies, Children.Medication, Children.DOB, " _
        & " Families.GuardiansFirstName, Families.GuardiansSurname, Families.EMail, Families.GuardiansHomePhone, Families.GuardiansMobilePhone,Families.PartnersFirstName, Families.PartnersSurname " _
        & " FROM(Children INNER JOIN ((AccountTransactions INNER JOIN Sessions On AccountTransactions.EntryGuid = Sessions.SessionsGuid) INNER JOIN Classifications " _
        & "On Sessions.ClassGuid = Classifications.ClassificationsGuid) On Children.ChildrenGuid = AccountTransactions.ChildGuid) INNER JOIN Families On Children.FamilyGuid = Families.FamilyGuid " _
         & " WHERE AccountTransactions.EntryType = " & EntryTypes.Fees & " and AccountTransactions.YearWeek = '" & Replace(SelectedWeek, "'", "''") & "' " _
         & " " & strWhereClass & " and Children.Visible = -1  ORDER BY Classifications.Name, Children.Surname, Children.FirstName "

        objDataset = gblDBConnector.GetDataTable(strSQL)

        RollerDetails = CType(Me.dtReportDataTable.NewRow, dsReportsRolls.WeeklyRollRow)
        CurrentRollerDetails = CType(Me.dtReportDataTable.NewRow, dsReportsRolls.WeeklyRollRow)

        Dim AttendedSession As String
        Dim TransDate As Date
        For Each row As DataRow In objDataset.Rows
            AttendedSession = ""

            ' The weekday comes from the transaction date itself, not from a stored day number as
            ' in CreateReportData.
            Date.TryParse(row("TransDate").ToString, TransDate) 'this date will be actual date when "day" attended
            If CheckChildGuid <> row("ChildGuid") Then
                Dim EmptyGuid As Guid = Guid.Empty
                If CheckChildGuid <> EmptyGuid.ToString Then
                    Me.dtReportDataTable.Rows.Add(RollerDetails)
                End If
                RollerDetails = CType(Me.dtReportDataTable.NewRow, dsReportsRolls.WeeklyRollRow)
                If chkSummary.Checked Then
                    RollerDetails("ClassName") = row("ClassName")
                Else
                    RollerDetails("ClassName") = "Bookings Report   " & row("ClassName")
                End If
                RollerDetails("ClassMessage") = row("ClassMessage")
                RollerDetails("ChildsFullName") = row("ChildsFullName")
                RollerDetails("YearWeek") = row("YearWeek")
                RollerDetails("ChildID") = row("ChildGuid")
                ' The date of birth is written, formatted as dd/MM/yy, only when DateCheck returns
                ' a date later than Date.MinValue.
                If DateCheck(row("DOB")) > Date.MinValue Then
                    RollerDetails("ChildAge") = Format(row("DOB"), "dd/MM/yy")
                End If

                ' The guardian and partner names are joined with a space; this builder fills these
                ' columns and CreateReportData does not.
                RollerDetails("Guardian1") = row("GuardiansFirstname") & " " & row("GuardiansSurname")
                RollerDetails("Guardian2") = row("PartnersFirstname") & " " & row("PartnersSurname")
                CheckChildGuid = row("ChildGuid")

                ' Each day starts as a single space, so days without a booking print blank.
                RollerDetails("AttendedSun") = " "
                RollerDetails("AttendedMon") = " "
                RollerDetails("AttendedTue") = " "
                RollerDetails("AttendedWed") = " "
                RollerDetails("AttendedThu") = " "
                RollerDetails("AttendedFri") = " "
                RollerDetails("AttendedSat") = " "
                ChildCounter = ChildCounter + 1
            End If

            ' A fee adds "*". The Absent flag gives "A", and a SessionType containing "Cessation"
            ' overrides it with "C". An absent Wednesday with a fee gives "A*", and an attended
            ' Wednesday without a fee gives "W".
            AttendedSession = IIf(BoolCheck(row("FeeGenerated")), "*", "")
            IsAbsent = IIf(BoolCheck(row("Absent")), "A", "")
            IsAbsent = IIf(InStr(row("SessionType").ToString, "Cessation") > 0, "C", IsAbsent)

            ' If there are several rows for the same child and day, the last one overwrites the
            ' earlier ones.
            Select Case TransDate.DayOfWeek
                Case DayOfWeek.Sunday
                    RollerDetails("AttendedSun") = IIf(IsAbsent > "", IsAbsent, "S") & AttendedSession
                Case DayOfWeek.Monday
                    RollerDetails("AttendedMon") = IIf(IsAbsent > "", IsAbsent, "M") & AttendedSession
                Case DayOfWeek.Tuesday
                    RollerDetails("AttendedTue") = IIf(IsAbsent > "", IsAbsent, "T") & AttendedSession
                Case DayOfWeek.Wednesday
                    RollerDetails("AttendedWed") = IIf(IsAbsent > "", IsAbsent, "W") & AttendedSession
                Case DayOfWeek.Thursday
                    RollerDetails("AttendedThu") = IIf(IsAbsent > "", IsAbsent, "T") & AttendedSession
                Case DayOfWeek.Friday
                    RollerDetails("AttendedFri") = IIf(IsAbsent > "", IsAbsent, "F") & AttendedSession
                Case DayOfWeek.Saturday
                    RollerDetails("AttendedSat") = IIf(IsAbsent > "", IsAbsent, "S") & AttendedSession

            End Select
        Next
        ' The row for the last child is added after the loop; when the query returns no rows,
        ' nothing is added and the report is empty.
        If CheckChildGuid <> CheckClassGuid.ToString Then
            Me.dtReportDataTable.Rows.Add(RollerDetails)
        End If
    End Sub
    ''' <summary>
    ''' This builder reads the older Transactions table and follows the same one-row-per-child
    ''' pattern as CreateReportDataAccount. It uses integer IDs, and 0 marks that no child row is
    ''' pending. The weekday comes from the stored DayOfWeekNo, and absence comes from the
    ''' SessionType text, not from a flag.
    ''' </summary>
    Private Sub CreateReportData()

        Dim ChildCounter As Integer = 0

        Dim strWhereClass As String = ""
        Dim strWhere As String = ""
        For Each List As DataRowView In lbClasses.SelectedItems
            ' The IDs are numeric and unquoted; selecting IDs 3 and 7 gives " ClassID in (3,7)".
            strWhereClass &= List("ID") & ","
        Next
        strWhereClass = strWhereClass.TrimEnd(","c)

        strWhere &= " ClassID in (" & strWhereClass & ")"


        Dim CheckChildID As Long
        CheckChildID = 0

        Dim AttendedSession As String
        Dim AttendedSessionAbsentOrNot As String

        Me.dtReportDataTable = New dsReportsRolls.WeeklyRollDataTable
        Dim RollerDetails As dsReportsRolls.WeeklyRollRow
        Dim CurrentRollerDetails As dsReportsRolls.WeeklyRollRow

        Dim strSQL As String
        Dim objDataset As DataTable
        strSQL = " Select Transactions.YearWeek, Transactions.EntryType, Transactions.EntryID, Transactions.TransDate, Transactions.DayOfWeekNo, Transactions.FeeGenerated, Transactions.SessionType, " _
         & " Classifications.Name As ClassName, Classifications.ID As ClassID, Classifications.Comments As ClassMessage, Classifications.Name, " _
         & " Children.Surname, Children.FirstName, Surname & '  ' & Firstname AS ChildsFullName, Children.ID AS ChildID, " _
         & " Children.Allergies, Children.Medication, " _
         & " Families.GuardiansFirstName, Families.GuardiansSurname, Families.EMail, Families.GuardiansHomePhone, Families.GuardiansMobilePhone " _
         & " FROM(Children INNER JOIN ((Transactions INNER JOIN Sessions On Transactions.EntryID = Sessions.ID) INNER JOIN Classifications " _
         & "On Sessions.ClassID = Classifications.ID) On Children.ID = Transactions.ChildID) INNER JOIN Families On Children.FamilyID = Families.ID " _
         & " WHERE Transactions.EntryType = " & EntryTypes.Fees & " and Transactions.YearWeek = '" & Replace(SelectedWeek, "'", "''") & "' " _
         & " and " & strWhere & " and Children.Visible = -1  ORDER BY Classifications.Name, Children.Surname, Children.FirstName "

        objDataset = gblDBConnector.GetDataTable(strSQL)

        RollerDetails = CType(Me.dtReportDataTable.NewRow, dsReportsRolls.WeeklyRollRow)
        CurrentRollerDetails = CType(Me.dtReportDataTable.NewRow, dsReportsRolls.WeeklyRollRow)
        For Each row As DataRow In objDataset.Rows
            AttendedSession = ""

            ' A CheckChildID above zero means an earlier child's row is waiting to be added before
            ' the new one starts.
            If CheckChildID <> row("ChildID") Then
                If CheckChildID > 0 Then
                    Me.dtReportDataTable.Rows.Add(RollerDetails)
                End If
                RollerDetails = CType(Me.dtReportDataTable.NewRow, dsReportsRolls.WeeklyRollRow)
                If chkSummary.Checked Then
                    RollerDetails("ClassName") = row("ClassName")
                Else
                    RollerDetails("ClassName") = "Bookings Report   " & row("ClassName")
                End If
                RollerDetails("ClassMessage") = row("ClassMessage")
                RollerDetails("ChildsFullName") = row("ChildsFullName")
                RollerDetails("YearWeek") = row("YearWeek")
                RollerDetails("ChildID") = row("ChildID")

                CheckChildID = row("ChildID")
                RollerDetails("AttendedSun") = " "
                RollerDetails("AttendedMon") = " "
                RollerDetails("AttendedTue") = " "
                RollerDetails("AttendedWed") = " "
                RollerDetails("AttendedThu") = " "

                RollerDetails("AttendedFri") = " "
                RollerDetails("AttendedSat") = " "

                ChildCounter = ChildCounter + 1
            End If


            AttendedSession = IIf(BoolCheck(row("FeeGenerated")), "*", "")
            ' A SessionType containing "Absence" marks "A", and one containing "Cessation"
            ' overrides it with "C"; otherwise the day letter is used.
            AttendedSessionAbsentOrNot = IIf(InStr(row("SessionType"), "Absence") > 0, "A", "")
            AttendedSessionAbsentOrNot = IIf(InStr(row("SessionType"), "Cessation") > 0, "C", AttendedSessionAbsentOrNot)

            ' The day number runs from 1 for Sunday to 7 for Saturday. Any other value from
            ' NumCheck leaves the day columns unchanged.
            Select Case NumCheck(row("DayOfWeekNo"))
                Case 1
                    RollerDetails("AttendedSun") = IIf(AttendedSessionAbsentOrNot > "", AttendedSessionAbsentOrNot, "S") & AttendedSession


                Case 2
                    RollerDetails("AttendedMon") = IIf(AttendedSessionAbsentOrNot > "", AttendedSessionAbsentOrNot, "M") & AttendedSession

                Case 3
                    RollerDetails("AttendedTue") = IIf(AttendedSessionAbsentOrNot > "", AttendedSessionAbsentOrNot, "T") & AttendedSession

                Case 4
                    RollerDetails("AttendedWed") = IIf(AttendedSessionAbsentOrNot > "", AttendedSessionAbsentOrNot, "W") & AttendedSession

                Case 5
                    RollerDetails("AttendedThu") = IIf(AttendedSessionAbsentOrNot > "", AttendedSessionAbsentOrNot, "T") & AttendedSession

                Case 6
                    RollerDetails("AttendedFri") = IIf(AttendedSessionAbsentOrNot > "", AttendedSessionAbsentOrNot, "F") & AttendedSession
                Case 7
                    RollerDetails("AttendedSat") = IIf(AttendedSessionAbsentOrNot > "", AttendedSessionAbsentOrNot, "S") & AttendedSession
                Case Else
            End Select
        Next

        ' This adds the last child's row, and only when at least one row was read.
        If CheckChildID > 0 Then
            Me.dtReportDataTable.Rows.Add(RollerDetails)
        End If
    End Sub

    ''' <summary>
    ''' The button toggles: while it reads "All" it selects every class and changes to "Clear",
    ''' otherwise it deselects every class and changes back to "All". Load's auto mode depends on it
    ''' starting as "All".
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        If butSelectAll.Text = "All" Then
            For i As Integer = 0 To lbClasses.Items.Count - 1
                lbClasses.SetSelected(i, True)
            Next
            butSelectAll.Text = "Clear"

        Else
            For i As Integer = 0 To lbClasses.Items.Count - 1
                lbClasses.SetSelected(i, False)
            Next
            butSelectAll.Text = "All"

        End If

    End Sub

    ''' <summary>
    ''' The standard and guardian formats exclude each other. Unchecking a box here or in the
    ''' guardian handler fires the other handler, which does nothing for an unchecked box, so the
    ''' two handlers do not loop.
    ''' </summary>
    Private Sub chkStandardFormat_CheckedChanged(sender As Object, e As EventArgs) Handles chkStandardFormat.CheckedChanged
        If chkStandardFormat.Checked Then
            chkIncludeGuardianDetails.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Guardian details also clear summary mode. Summary can still be checked again afterwards,
    ''' because chkSummary has no handler of its own here.
    ''' </summary>
    Private Sub chkIncludeGuardianDetails_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeGuardianDetails.CheckedChanged
        If chkIncludeGuardianDetails.Checked Then
            chkStandardFormat.Checked = False
            chkSummary.Checked = False
        End If
    End Sub
End Class
